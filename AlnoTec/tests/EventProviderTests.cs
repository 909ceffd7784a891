/*
 * Tests the generated COM event provider against a fake control that stands in for the COM object,
 * with no real ActiveX control involved. ControlSide serves as both the connection point container
 * and its single connection point: it records the interface id it was asked for, hands out cookies
 * and keeps the advised sinks by cookie. Each test builds a provider over a fresh ControlSide,
 * adds or removes handlers, and then fires sink calls or disposes the provider. It then checks
 * which handlers ran and which cookies are still advised.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Reflection;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;
using Xunit;

namespace AlnoTec.Tests
{
	/// <summary>
	/// The control's side of the connection: one connection point that gives each sink a cookie.
	/// </summary>
	class ControlSide : IConnectionPointContainer, IConnectionPoint
	{
		public Guid Asked;
		/// <summary>
		/// Sorted by cookie, so Keys comes out in advise order for the sequence asserts.
		/// </summary>
		public readonly SortedDictionary<int, _DDaldeRexCtrlEvents> Sinks = new SortedDictionary<int, _DDaldeRexCtrlEvents>();
		int lastCookie;

		public void FindConnectionPoint(ref Guid riid, out IConnectionPoint ppCP)
		{
			Asked = riid;
			ppCP = this;
		}

		public void Advise(object pUnkSink, out int pdwCookie)
		{
			// Cookies start at 1 and rise by one each time, and are never reused.
			pdwCookie = ++lastCookie;
			Sinks.Add(pdwCookie, (_DDaldeRexCtrlEvents)pUnkSink);
		}

		public void Unadvise(int dwCookie)
		{
			// Fails the test if the cookie is not currently advised, so a double or stray Unadvise
			// is caught.
			Assert.True(Sinks.Remove(dwCookie));
		}

		public void Fire(Action<_DDaldeRexCtrlEvents> call)
		{
			// Iterates over a copy, so a sink that unadvises during the call does not change the
			// dictionary being enumerated.
			foreach (_DDaldeRexCtrlEvents sink in Sinks.Values.ToList())
			{
				call(sink);
			}
		}

		public void EnumConnectionPoints(out IEnumConnectionPoints ppEnum) { throw new NotSupportedException(); }
		public void GetConnectionInterface(out Guid pIID) { throw new NotSupportedException(); }
		public void GetConnectionPointContainer(out IConnectionPointContainer ppCPC) { throw new NotSupportedException(); }
		public void EnumConnections(out IEnumConnections ppEnum) { throw new NotSupportedException(); }
	}

	public class EventProviderTests
	{
		/// <summary>
		/// Creates the provider as the runtime does for the control's COM object.
		/// </summary>
		static _DDaldeRexCtrlEvents_Event Provider(ControlSide control)
		{
			// The event interface's attribute names the source interface and the provider type;
			// the test relies on it rather than naming the provider directly.
			ComEventInterfaceAttribute attribute = typeof(_DDaldeRexCtrlEvents_Event).GetCustomAttribute<ComEventInterfaceAttribute>();
			Assert.Equal(typeof(_DDaldeRexCtrlEvents), attribute.SourceInterface);
			// The control is passed as the provider's only constructor argument.
			return (_DDaldeRexCtrlEvents_Event)Activator.CreateInstance(attribute.EventProvider, control);
		}

		[Fact]
		public void EachEventReachesItsHandlerWithTheControlsArguments()
		{
			ControlSide control = new ControlSide();
			_DDaldeRexCtrlEvents_Event events = Provider(control);
			List<string> seen = new List<string>();
			events.Draw += (hDC, cx, cy, dScale) => seen.Add($"Draw {hDC} {cx} {cy} {dScale}");
			events.MouseMove += (lFlag, x, y) => seen.Add($"MouseMove {lFlag} {x} {y}");
			events.LButtonDown += (lFlag, x, y) => seen.Add($"LButtonDown {lFlag} {x} {y}");
			events.LButtonUp += (lFlag, x, y) => seen.Add($"LButtonUp {lFlag} {x} {y}");
			events.RButtonDown += (lFlag, x, y) => seen.Add($"RButtonDown {lFlag} {x} {y}");
			events.RButtonUp += (lFlag, x, y) => seen.Add($"RButtonUp {lFlag} {x} {y}");

			// The first add must have made the provider look up the connection point for this
			// interface id.
			Assert.Equal(new Guid("615951AD-8EF9-4189-84B7-34097500AA39"), control.Asked);
			control.Fire(sink =>
			{
				sink.Draw(7, 640, 480, 1.5);
				sink.MouseMove(1, 10, 11);
				sink.LButtonDown(2, 20, 21);
				sink.LButtonUp(3, 30, 31);
				sink.RButtonDown(4, 40, 41);
				sink.RButtonUp(5, 50, 51);
			});
			Assert.Equal(new[] { "Draw 7 640 480 1.5", "MouseMove 1 10 11", "LButtonDown 2 20 21", "LButtonUp 3 30 31", "RButtonDown 4 40 41", "RButtonUp 5 50 51" }, seen);
		}

		[Fact]
		public void RemovingAHandlerUnadvisesOnlyItsOwnSink()
		{
			ControlSide control = new ControlSide();
			_DDaldeRexCtrlEvents_Event events = Provider(control);
			List<string> seen = new List<string>();
			_DDaldeRexCtrlEvents_LButtonDownEventHandler first = (lFlag, x, y) => seen.Add("first");
			_DDaldeRexCtrlEvents_LButtonDownEventHandler second = (lFlag, x, y) => seen.Add("second");
			_DDaldeRexCtrlEvents_LButtonDownEventHandler neverAdded = (lFlag, x, y) => seen.Add("never added");

			// Removing a handler before any add must not connect at all, so Asked stays empty.
			events.LButtonDown -= neverAdded;
			Assert.Equal(Guid.Empty, control.Asked);
			events.LButtonDown += first;
			events.LButtonDown += second;
			events.LButtonDown -= neverAdded;
			// Each added handler gets its own sink and cookie, and removing an unknown handler
			// unadvises neither.
			Assert.Equal(new[] { 1, 2 }, control.Sinks.Keys);

			events.LButtonDown -= first;
			// Only the sink for first, cookie 1, is unadvised.
			Assert.Equal(new[] { 2 }, control.Sinks.Keys);
			control.Fire(sink => sink.LButtonDown(0, 1, 2));
			Assert.Equal(new[] { "second" }, seen);
		}

		[Fact]
		public void DisposeUnadvisesEverySinkStillAdvised()
		{
			ControlSide control = new ControlSide();
			_DDaldeRexCtrlEvents_Event events = Provider(control);
			events.Draw += (hDC, cx, cy, dScale) => { };
			events.RButtonUp += (lFlag, x, y) => { };

			((IDisposable)events).Dispose();
			// Dispose unadvises both cookies, and each Unadvise is checked to be live.
			Assert.Empty(control.Sinks);
		}
	}
}
