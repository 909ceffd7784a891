/*
 * Connects managed event handlers to the control's COM connection point for _DDaldeRexCtrlEvents.
 * The connection point is looked up lazily on the first add. Every add creates a fresh
 * _DDaldeRexCtrlEvents_SinkHelper carrying a single delegate, advises it and keeps it with its
 * cookie in a shared list. A remove finds the first helper holding an equal delegate for that
 * event and unadvises it; once the list would be empty, it releases the connection point so the
 * next add starts again through Init. All six events share one list and one connection point, and
 * every accessor runs under lock(this).
 */
using System;
using System.Collections;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;

namespace AlnoTec
{
	internal sealed partial class _DDaldeRexCtrlEvents_EventProvider : _DDaldeRexCtrlEvents_Event, IDisposable
	{
		/// <summary>
		/// Set once by the constructor and kept for the provider's lifetime, so Init can look the
		/// connection point up again after a teardown.
		/// </summary>
		private IConnectionPointContainer m_ConnectionPointContainer;

		/// <summary>
		/// Holds one sink helper per subscribed handler across all six events; it is null before
		/// the first add and after the last remove.
		/// </summary>
		private ArrayList m_aEventSinkHelpers;

		/// <summary>
		/// Null until the first add and again after the last remove. The add accessors test this
		/// field, while the remove accessors test the list.
		/// </summary>
		private IConnectionPoint m_ConnectionPoint;

		/// <summary>
		/// Called only while m_ConnectionPoint is null, so replacing the list discards nothing: at
		/// that point the list was either never created or was already set to null by the last
		/// remove.
		/// </summary>
		private void Init()
		{
			IConnectionPoint ppCP = null;
			Guid riid = typeof(_DDaldeRexCtrlEvents).GUID;
			// Asks the container for the connection point matching the event interface's GUID.
			// This ComTypes method throws on failure, so the add fails before any sink is created.
			m_ConnectionPointContainer.FindConnectionPoint(ref riid, out ppCP);
			m_ConnectionPoint = ppCP;
			m_aEventSinkHelpers = new ArrayList();
		}

		public event _DDaldeRexCtrlEvents_DrawEventHandler Draw
		{
			add
			{
				lock (this)
				{
					if (m_ConnectionPoint == null)
					{
						Init();
					}
					// Each handler gets its own helper and its own cookie, so adding the same
					// delegate twice advises two sinks and the handler runs twice per event.
					_DDaldeRexCtrlEvents_SinkHelper sinkHelper = new _DDaldeRexCtrlEvents_SinkHelper();
					int pdwCookie = 0;
					// Advise runs before the delegate is stored, so a call arriving in between
					// reaches a helper whose delegates are all null and is dropped by its null
					// check. If Advise throws, the helper is never added to the list.
					m_ConnectionPoint.Advise(sinkHelper, out pdwCookie);
					sinkHelper.m_dwCookie = pdwCookie;
					sinkHelper.m_DrawDelegate = value;
					m_aEventSinkHelpers.Add(sinkHelper);
				}
			}
			remove
			{
				lock (this)
				{
					// Removing before any add, or after the last remove, does nothing.
					if (m_aEventSinkHelpers == null)
					{
						return;
					}
					// count is the size before removal, and the loop breaks right after RemoveAt,
					// so indexes never shift under it. A delegate with no matching helper leaves
					// everything untouched.
					int count = m_aEventSinkHelpers.Count;
					for (int i = 0; i < count; i++)
					{
						_DDaldeRexCtrlEvents_SinkHelper sinkHelper = (_DDaldeRexCtrlEvents_SinkHelper)m_aEventSinkHelpers[i];
						// The provider fills exactly one delegate slot per helper, so only helpers
						// added through this event's add accessor can match.
						if (sinkHelper.m_DrawDelegate != null && sinkHelper.m_DrawDelegate.Equals(value))
						{
							m_aEventSinkHelpers.RemoveAt(i);
							m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
							// Teardown happens only when the removed helper was the last one of
							// any event. With one Draw and one MouseMove handler, removing Draw
							// sees count 2 and keeps the connection point; removing MouseMove then
							// sees count 1 and releases it.
							if (count <= 1)
							{
								Marshal.ReleaseComObject(m_ConnectionPoint);
								m_ConnectionPoint = null;
								m_aEventSinkHelpers = null;
							}
							break;
						}
					}
				}
			}
		}

		/// <summary>
		/// The remaining five events repeat the Draw pattern, differing only in which sink helper
		/// field receives and matches the delegate.
		/// </summary>
		public event _DDaldeRexCtrlEvents_MouseMoveEventHandler MouseMove
		{
			add
			{
				lock (this)
				{
					if (m_ConnectionPoint == null)
					{
						Init();
					}
					_DDaldeRexCtrlEvents_SinkHelper sinkHelper = new _DDaldeRexCtrlEvents_SinkHelper();
					int pdwCookie = 0;
					m_ConnectionPoint.Advise(sinkHelper, out pdwCookie);
					sinkHelper.m_dwCookie = pdwCookie;
					sinkHelper.m_MouseMoveDelegate = value;
					m_aEventSinkHelpers.Add(sinkHelper);
				}
			}
			remove
			{
				lock (this)
				{
					if (m_aEventSinkHelpers == null)
					{
						return;
					}
					int count = m_aEventSinkHelpers.Count;
					for (int i = 0; i < count; i++)
					{
						_DDaldeRexCtrlEvents_SinkHelper sinkHelper = (_DDaldeRexCtrlEvents_SinkHelper)m_aEventSinkHelpers[i];
						if (sinkHelper.m_MouseMoveDelegate != null && sinkHelper.m_MouseMoveDelegate.Equals(value))
						{
							m_aEventSinkHelpers.RemoveAt(i);
							m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
							if (count <= 1)
							{
								Marshal.ReleaseComObject(m_ConnectionPoint);
								m_ConnectionPoint = null;
								m_aEventSinkHelpers = null;
							}
							break;
						}
					}
				}
			}
		}

		public event _DDaldeRexCtrlEvents_LButtonDownEventHandler LButtonDown
		{
			add
			{
				lock (this)
				{
					if (m_ConnectionPoint == null)
					{
						Init();
					}
					_DDaldeRexCtrlEvents_SinkHelper sinkHelper = new _DDaldeRexCtrlEvents_SinkHelper();
					int pdwCookie = 0;
					m_ConnectionPoint.Advise(sinkHelper, out pdwCookie);
					sinkHelper.m_dwCookie = pdwCookie;
					sinkHelper.m_LButtonDownDelegate = value;
					m_aEventSinkHelpers.Add(sinkHelper);
				}
			}
			remove
			{
				lock (this)
				{
					if (m_aEventSinkHelpers == null)
					{
						return;
					}
					int count = m_aEventSinkHelpers.Count;
					for (int i = 0; i < count; i++)
					{
						_DDaldeRexCtrlEvents_SinkHelper sinkHelper = (_DDaldeRexCtrlEvents_SinkHelper)m_aEventSinkHelpers[i];
						if (sinkHelper.m_LButtonDownDelegate != null && sinkHelper.m_LButtonDownDelegate.Equals(value))
						{
							m_aEventSinkHelpers.RemoveAt(i);
							m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
							if (count <= 1)
							{
								Marshal.ReleaseComObject(m_ConnectionPoint);
								m_ConnectionPoint = null;
								m_aEventSinkHelpers = null;
							}
							break;
						}
					}
				}
			}
		}

		public event _DDaldeRexCtrlEvents_LButtonUpEventHandler LButtonUp
		{
			add
			{
				lock (this)
				{
					if (m_ConnectionPoint == null)
					{
						Init();
					}
					_DDaldeRexCtrlEvents_SinkHelper sinkHelper = new _DDaldeRexCtrlEvents_SinkHelper();
					int pdwCookie = 0;
					m_ConnectionPoint.Advise(sinkHelper, out pdwCookie);
					sinkHelper.m_dwCookie = pdwCookie;
					sinkHelper.m_LButtonUpDelegate = value;
					m_aEventSinkHelpers.Add(sinkHelper);
				}
			}
			remove
			{
				lock (this)
				{
					if (m_aEventSinkHelpers == null)
					{
						return;
					}
					int count = m_aEventSinkHelpers.Count;
					for (int i = 0; i < count; i++)
					{
						_DDaldeRexCtrlEvents_SinkHelper sinkHelper = (_DDaldeRexCtrlEvents_SinkHelper)m_aEventSinkHelpers[i];
						if (sinkHelper.m_LButtonUpDelegate != null && sinkHelper.m_LButtonUpDelegate.Equals(value))
						{
							m_aEventSinkHelpers.RemoveAt(i);
							m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
							if (count <= 1)
							{
								Marshal.ReleaseComObject(m_ConnectionPoint);
								m_ConnectionPoint = null;
								m_aEventSinkHelpers = null;
							}
							break;
						}
					}
				}
			}
		}

		public event _DDaldeRexCtrlEvents_RButtonDownEventHandler RButtonDown
		{
			add
			{
				lock (this)
				{
					if (m_ConnectionPoint == null)
					{
						Init();
					}
					_DDaldeRexCtrlEvents_SinkHelper sinkHelper = new _DDaldeRexCtrlEvents_SinkHelper();
					int pdwCookie = 0;
					m_ConnectionPoint.Advise(sinkHelper, out pdwCookie);
					sinkHelper.m_dwCookie = pdwCookie;
					sinkHelper.m_RButtonDownDelegate = value;
					m_aEventSinkHelpers.Add(sinkHelper);
				}
			}
			remove
			{
				lock (this)
				{
					if (m_aEventSinkHelpers == null)
					{
						return;
					}
					int count = m_aEventSinkHelpers.Count;
					for (int i = 0; i < count; i++)
					{
						_DDaldeRexCtrlEvents_SinkHelper sinkHelper = (_DDaldeRexCtrlEvents_SinkHelper)m_aEventSinkHelpers[i];
						if (sinkHelper.m_RButtonDownDelegate != null && sinkHelper.m_RButtonDownDelegate.Equals(value))
						{
							m_aEventSinkHelpers.RemoveAt(i);
							m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
							if (count <= 1)
							{
								Marshal.ReleaseComObject(m_ConnectionPoint);
								m_ConnectionPoint = null;
								m_aEventSinkHelpers = null;
							}
							break;
						}
					}
				}
			}
		}

		/// <summary>
		/// Like the others, this event shares the single list, so removing its last handler can
		/// tear down the connection point used by all six events.
		/// </summary>
		public event _DDaldeRexCtrlEvents_RButtonUpEventHandler RButtonUp
		{
			add
			{
				lock (this)
				{
					if (m_ConnectionPoint == null)
					{
						Init();
					}
					_DDaldeRexCtrlEvents_SinkHelper sinkHelper = new _DDaldeRexCtrlEvents_SinkHelper();
					int pdwCookie = 0;
					m_ConnectionPoint.Advise(sinkHelper, out pdwCookie);
					sinkHelper.m_dwCookie = pdwCookie;
					sinkHelper.m_RButtonUpDelegate = value;
					m_aEventSinkHelpers.Add(sinkHelper);
				}
			}
			remove
			{
				lock (this)
				{
					if (m_aEventSinkHelpers == null)
					{
						return;
					}
					int count = m_aEventSinkHelpers.Count;
					for (int i = 0; i < count; i++)
					{
						_DDaldeRexCtrlEvents_SinkHelper sinkHelper = (_DDaldeRexCtrlEvents_SinkHelper)m_aEventSinkHelpers[i];
						if (sinkHelper.m_RButtonUpDelegate != null && sinkHelper.m_RButtonUpDelegate.Equals(value))
						{
							m_aEventSinkHelpers.RemoveAt(i);
							m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
							if (count <= 1)
							{
								Marshal.ReleaseComObject(m_ConnectionPoint);
								m_ConnectionPoint = null;
								m_aEventSinkHelpers = null;
							}
							break;
						}
					}
				}
			}
		}

		/// <summary>
		/// The cast queries the container for IConnectionPointContainer and throws
		/// InvalidCastException if that interface is not supported. No connection is made until the
		/// first handler is added.
		/// </summary>
		public _DDaldeRexCtrlEvents_EventProvider(object container)
		{
			m_ConnectionPointContainer = (IConnectionPointContainer)container;
		}

		/// <summary>
		/// Runs Finalize directly, then suppresses finalization so the garbage collector does not
		/// run it a second time.
		/// </summary>
		public void Dispose()
		{
			Finalize();
			GC.SuppressFinalize(this);
		}
	}
}
