using System;
using System.Runtime.InteropServices;

namespace AlnoTec
{
	internal sealed partial class _DDaldeRexCtrlEvents_EventProvider
	{
		/// <summary>
		/// The provider's finalizer logic, which Dispose runs: unadvises every sink still in the
		/// list and releases the connection point, leaving the provider as removing the last
		/// handler leaves it. No exception gets out.
		/// </summary>
#pragma warning disable 0465
		public void Finalize()
#pragma warning restore 0465
		{
			lock (this)
			{
				try
				{
					if (m_ConnectionPoint == null)
					{
						return;
					}
					foreach (_DDaldeRexCtrlEvents_SinkHelper sinkHelper in m_aEventSinkHelpers)
					{
						m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
					}
					Marshal.ReleaseComObject(m_ConnectionPoint);
					m_ConnectionPoint = null;
					m_aEventSinkHelpers = null;
				}
				catch (Exception)
				{
				}
			}
		}
	}
}
