/*
 * Tests the Windows Forms wrapper around the control. The multicaster turns sink calls into the
 * wrapper's events, with the control as sender and the call's arguments in the event args. A
 * method called before the ActiveX control exists is rejected.
 */
using System.Collections.Generic;
using System.Windows.Forms;
using Xunit;

namespace AxAlnoTec.Tests
{
	public class AxDaldeRexCtrlTests
	{
		[Fact]
		public void MulticasterRaisesEachEventOfItsControl()
		{
			using (AxDaldeRexCtrl control = new AxDaldeRexCtrl())
			{
				AxDaldeRexCtrlEventMulticaster multicaster = new AxDaldeRexCtrlEventMulticaster(control);
				List<string> seen = new List<string>();
				_DDaldeRexCtrlEvents_DrawEventHandler draw = (sender, e) => { Assert.Same(control, sender); seen.Add($"Draw {e.hDC} {e.cx} {e.cy} {e.dScale}"); };
				control.Draw += draw;
				// The sink's MouseMove surfaces on the wrapper as MouseMoveEvent.
				control.MouseMoveEvent += (sender, e) => { Assert.Same(control, sender); seen.Add($"MouseMoveEvent {e.lFlag} {e.x} {e.y}"); };
				control.LButtonDown += (sender, e) => { Assert.Same(control, sender); seen.Add($"LButtonDown {e.lFlag} {e.x} {e.y}"); };
				control.LButtonUp += (sender, e) => { Assert.Same(control, sender); seen.Add($"LButtonUp {e.lFlag} {e.x} {e.y}"); };
				control.RButtonDown += (sender, e) => { Assert.Same(control, sender); seen.Add($"RButtonDown {e.lFlag} {e.x} {e.y}"); };
				control.RButtonUp += (sender, e) => { Assert.Same(control, sender); seen.Add($"RButtonUp {e.lFlag} {e.x} {e.y}"); };

				multicaster.Draw(7, 640, 480, 1.5);
				multicaster.MouseMove(1, 10, 11);
				multicaster.LButtonDown(2, 20, 21);
				multicaster.LButtonUp(3, 30, 31);
				multicaster.RButtonDown(4, 40, 41);
				multicaster.RButtonUp(5, 50, 51);
				control.Draw -= draw;
				// With its handler removed, this Draw reaches no one, so only one Draw appears in
				// seen.
				multicaster.Draw(8, 1, 1, 1);
				Assert.Equal(new[] { "Draw 7 640 480 1.5", "MouseMoveEvent 1 10 11", "LButtonDown 2 20 21", "LButtonUp 3 30 31", "RButtonDown 4 40 41", "RButtonUp 5 50 51" }, seen);
			}
		}

		[Fact]
		public void CallBeforeTheControlExistsThrowsInvalidActiveXState()
		{
			using (AxDaldeRexCtrl control = new AxDaldeRexCtrl())
			{
				// The control was never created on a form, so the call throws before the file name
				// matters.
				Assert.Throws<AxHost.InvalidActiveXStateException>(() => control.LoadConfigure("project.vscf"));
			}
		}
	}
}
