/*
 * Receives the control's outgoing event calls as a COM sink and forwards each one to a managed
 * delegate. The event provider creates one helper per subscribed handler, fills exactly one of the
 * six delegate fields and records the advise cookie. Each callback method checks its own field and
 * does nothing when it is null, so a helper built by the provider forwards only the event it was
 * made for.
 */
using System.Runtime.InteropServices;

namespace AlnoTec
{
	[ClassInterface(ClassInterfaceType.None), TypeLibType(TypeLibTypeFlags.FHidden)]
	public sealed class _DDaldeRexCtrlEvents_SinkHelper : _DDaldeRexCtrlEvents
	{
		public _DDaldeRexCtrlEvents_DrawEventHandler m_DrawDelegate;

		public _DDaldeRexCtrlEvents_MouseMoveEventHandler m_MouseMoveDelegate;

		public _DDaldeRexCtrlEvents_LButtonDownEventHandler m_LButtonDownDelegate;

		public _DDaldeRexCtrlEvents_LButtonUpEventHandler m_LButtonUpDelegate;

		public _DDaldeRexCtrlEvents_RButtonDownEventHandler m_RButtonDownDelegate;

		public _DDaldeRexCtrlEvents_RButtonUpEventHandler m_RButtonUpDelegate;

		/// <summary>
		/// Cookie returned by Advise; the provider passes it back to Unadvise when this helper's
		/// handler is removed.
		/// </summary>
		public int m_dwCookie;

		public void Draw(int hDC, int cx, int cy, double dScale)
		{
			if (m_DrawDelegate != null)
			{
				m_DrawDelegate(hDC, cx, cy, dScale);
			}
		}

		public void MouseMove(uint nFlags, int point_x, int point_y)
		{
			if (m_MouseMoveDelegate != null)
			{
				m_MouseMoveDelegate(nFlags, point_x, point_y);
			}
		}

		public void LButtonDown(uint nFlags, int point_x, int point_y)
		{
			if (m_LButtonDownDelegate != null)
			{
				m_LButtonDownDelegate(nFlags, point_x, point_y);
			}
		}

		public void LButtonUp(uint nFlags, int point_x, int point_y)
		{
			if (m_LButtonUpDelegate != null)
			{
				m_LButtonUpDelegate(nFlags, point_x, point_y);
			}
		}

		public void RButtonDown(uint nFlags, int point_x, int point_y)
		{
			if (m_RButtonDownDelegate != null)
			{
				m_RButtonDownDelegate(nFlags, point_x, point_y);
			}
		}

		public void RButtonUp(uint nFlags, int point_x, int point_y)
		{
			if (m_RButtonUpDelegate != null)
			{
				m_RButtonUpDelegate(nFlags, point_x, point_y);
			}
		}

		/// <summary>
		/// Internal, so only code in this assembly, such as the event provider, can create helpers.
		/// </summary>
		internal _DDaldeRexCtrlEvents_SinkHelper()
		{
			m_dwCookie = 0;
			m_DrawDelegate = null;
			m_MouseMoveDelegate = null;
			m_LButtonDownDelegate = null;
			m_LButtonUpDelegate = null;
			m_RButtonDownDelegate = null;
			m_RButtonUpDelegate = null;
		}
	}
}
