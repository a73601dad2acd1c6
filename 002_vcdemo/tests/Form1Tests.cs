/*
 * Each test runs against its own temporary GPIBDIR, which holds the copied hardware file and a
 * GPIB.INI saved through AccessFuncs. It then clicks Form1's buttons and checks the text boxes,
 * the button states and the status Module1 copied out. Test parallelization is turned off because
 * the GPIBDIR environment variable and Module1's static fields are shared across the whole
 * process.
 */
using System;
using System.IO;
using GpibIni;
using vc_demo;
using Xunit;

[assembly: CollectionBehavior(DisableTestParallelization = true)]

/// <summary>
/// Drives Form1 as Program.Main starts it, on a fresh GPIBDIR with the sample hardware file and a
/// GPIB.INI whose slot 0 holds the card US1001 (5, 502, 9 srq), as the Explorer writes it.
/// </summary>
public unsafe class Form1Tests : IDisposable {
	/// <summary>
	/// A fresh GUID-named directory for each test instance, so no test sees another's INI file;
	/// Dispose removes it.
	/// </summary>
	readonly string dir = Path.Combine(Path.GetTempPath(), "gpibdir" + Guid.NewGuid().ToString("N"));
	readonly Form1 form = new Form1();

	public Form1Tests() {
		Directory.CreateDirectory(dir);
		File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "hardware.txt"), Path.Combine(dir, "hardware.txt"));
		Environment.SetEnvironmentVariable("GPIBDIR", dir);
		string name = "GPIB0", sn = "US1001";
		// Create, then name slot 0, then set its serial number, then save; Ibsave comes last so
		// the file on disk holds both settings.
		AccessFuncs.Ibcreate();
		AccessFuncs.Ibname(1, 0, 1, ref name);
		AccessFuncs.IbSn(0, 1, ref sn);
		AccessFuncs.Ibsave();
		form.Show();
	}

	/// <summary>
	/// The form is disposed before the directory is deleted recursively.
	/// </summary>
	public void Dispose() {
		form.Dispose();
		Directory.Delete(dir, true);
	}

	/// <summary>
	/// Set only becomes enabled after a successful Initialize, so this helper always clicks
	/// Initialize first.
	/// </summary>
	void Device(string address) {
		form.cmdInitialize.PerformClick();
		form.txtAddr.Text = address;
		form.cmdSet.PerformClick();
	}

	void Send(string command) {
		form.txtCmd.Text = command;
		form.cmdSend.PerformClick();
	}

	[Fact]
	public void InitializeEnablesTheBoardButtonsOrShowsTheError() {
		form.cmdInitialize.PerformClick();
		Assert.True(form.cmdSet.Enabled && form.cmdIFC.Enabled && form.cmdFindLstn.Enabled);
		Assert.False(form.cmdSend.Enabled);
		// Pointing GPIBDIR at a directory that does not exist makes a second form's Initialize
		// fail: ibsta 32768 is 0x8000, the ERR bit alone.
		Environment.SetEnvironmentVariable("GPIBDIR", Path.Combine(dir, "none"));
		using (Form1 other = new Form1()) {
			other.Show();
			other.cmdInitialize.PerformClick();
			Assert.StartsWith("Initialize error,  GPIB32Funcs.ibsta = &d32768 <  ERR  >, GPIB32Funcs.iberr = 7 ENEB <No GPIB board>", other.txtError.Text);
			Assert.False(other.cmdSet.Enabled);
		}
	}

	/// <summary>
	/// Both "" and "31" are rejected and leave Send disabled; "9" is accepted and stored in
	/// Module1.addr.
	/// </summary>
	[Fact]
	public void SetAcceptsAnAddressFrom0To30Only() {
		Device("");
		Assert.Equal("Enter a device address from 0 to 30", form.txtResults.Text);
		form.txtAddr.Text = "31";
		form.cmdSet.PerformClick();
		Assert.Equal("Enter a device address from 0 to 30", form.txtResults.Text);
		Assert.False(form.cmdSend.Enabled);
		form.txtAddr.Text = "9";
		form.cmdSet.PerformClick();
		Assert.Equal((short)9, Module1.addr);
		Assert.True(form.cmdSend.Enabled && form.cmdRead.Enabled && form.cmdSpoll.Enabled && form.cmdDevClr.Enabled
			&& form.cmdTrig.Enabled && form.cmdRST.Enabled && form.cmdCLS.Enabled);
	}

	/// <summary>
	/// With auto-query off, CR alone makes "*IDN?\r" 6 bytes; with neither terminator ticked only
	/// the 5 bytes of "*IDN?" go out.
	/// </summary>
	[Fact]
	public void SendQueriesWithAutoQueryAndHonoursTheTerminatorBoxes() {
		Device("5");
		Send("*IDN?");
		Assert.Equal("Contoso,DMM-100,1001,1.02", form.txtResults.Text);
		form.ckAuto.Checked = false;
		form.ckLF.Checked = false;
		form.ckCR.Checked = true;
		Send("*IDN?");
		Assert.Equal("Send String => *IDN?\r", form.txtResults.Text);
		Assert.Equal(6, *Module1.__imp_ibcntl);
		form.ckCR.Checked = false;
		Send("*IDN?");
		Assert.Equal(5, *Module1.__imp_ibcntl);
	}

	[Fact]
	public void ReadShowsTheReplyOrTheErrorLine() {
		Device("5");
		form.ckAuto.Checked = false;
		Send("*IDN?");
		form.cmdRead.PerformClick();
		Assert.Equal("Contoso,DMM-100,1001,1.02", form.txtResults.Text);
		// The second Read has nothing left to read: 49184 is 0x8000 + 0x4000 + 0x20, which is ERR,
		// TIMO and CIC.
		form.cmdRead.PerformClick();
		Assert.Equal("Read error,  GPIB32Funcs.ibsta = &d49184 <  ERR TIMO CIC  >, GPIB32Funcs.iberr = 6 EABO <Operation aborted>, GPIB32Funcs.ibcnt = 0", form.txtError.Text);
		Assert.True(form.txtError.Visible);
	}

	[Fact]
	public void SendToAnAddressWhereNothingListensShowsTheErrorLine() {
		Device("17");
		Send("*IDN?");
		// 32800 is 0x8000 + 0x20, ERR and CIC, because nothing listens at address 17.
		Assert.Equal("Send error,  GPIB32Funcs.ibsta = &d32800 <  ERR CIC  >, GPIB32Funcs.iberr = 2 ENOL <No Listener>, GPIB32Funcs.ibcnt = 0", form.txtError.Text);
		form.cmdIFC.PerformClick();
		Assert.Equal("Interface Clear sent", form.txtResults.Text);
		Assert.False(form.txtError.Visible);
	}

	[Fact]
	public void DeviceClearEmptiesTheOutputQueue() {
		Device("5");
		form.ckAuto.Checked = false;
		Send("*IDN?");
		form.cmdDevClr.PerformClick();
		Assert.Equal("Selected Device Clear sent to device 5", form.txtResults.Text);
		form.cmdRead.PerformClick();
		Assert.StartsWith("Read error", form.txtError.Text);
	}

	[Fact]
	public void TriggerSendsGet() {
		Device("5");
		form.cmdTrig.PerformClick();
		Assert.Equal("Device Trigger (GET) sent to device5", form.txtResults.Text);
	}

	/// <summary>
	/// The first poll of device 9 returns 64; a repeat poll returns 0, so the request is reported
	/// only once.
	/// </summary>
	[Fact]
	public void SerialPollShowsTheServiceRequestOnce() {
		Device("9");
		form.cmdSpoll.PerformClick();
		Assert.Equal("Serial poll response for device 9 = 64", form.txtResults.Text);
		form.cmdSpoll.PerformClick();
		Assert.Equal("Serial poll response for device 9 = 0", form.txtResults.Text);
	}

	[Fact]
	public void FindLstnListsTheListeners() {
		form.cmdInitialize.PerformClick();
		form.cmdFindLstn.PerformClick();
		// The listeners are listed in the order the hardware file gives for the card.
		Assert.Equal("Listeners found at: 5 502 9", form.txtResults.Text);
	}

	[Fact]
	public void SendRstClearsTheOutputQueue() {
		Device("5");
		form.ckAuto.Checked = false;
		Send("*IDN?");
		form.cmdRST.PerformClick();
		Assert.Equal("*RST sent to device 5", form.txtResults.Text);
		form.cmdRead.PerformClick();
		Assert.StartsWith("Read error", form.txtError.Text);
	}

	[Fact]
	public void SendClsClearsTheEventRegister() {
		Device("5");
		// A bad command sets bit 32 of the standard event status register; BOGUS is sent again so
		// that only *CLS can explain the 0 that follows.
		Send("BOGUS");
		Send("*ESR?");
		Assert.Equal("32", form.txtResults.Text);
		Send("BOGUS");
		form.cmdCLS.PerformClick();
		Assert.Equal("*CLS sent to device 5", form.txtResults.Text);
		Send("*ESR?");
		Assert.Equal("0", form.txtResults.Text);
	}

	[Fact]
	public void ExitClosesTheWindow() {
		form.cmdExit.PerformClick();
		Assert.True(form.IsDisposed);
	}
}
