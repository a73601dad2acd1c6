/*
 * A Windows Forms panel that drives one GPIB instrument through the GPIB wrapper calls in Module1.
 * Controls unlock in stages: Initialize fixes board 0 and sends Interface Clear, which enables
 * Set, IFC and FindLstn, and Set stores a checked address in Module1.addr and Module1.device,
 * which enables the per-device commands. Each bus handler calls a Module1 function and then tests
 * the ERR bit of the status word read through Module1.__imp_ibsta. On failure gpiberr fills and
 * shows txtError; on success the handler writes its result to txtResults. Text commands are copied
 * into unmanaged ANSI memory for Send and freed right after the call.
 */
namespace vc_demo {
	using System;
	using System.Drawing;
	using System.ComponentModel;
	using System.Windows.Forms;

	public partial class Form1 : System.Windows.Forms.Form {
		public System.Windows.Forms.GroupBox frm488_2;
		public System.Windows.Forms.Button cmdFindLstn;
		public System.Windows.Forms.Button cmdCLS;
		public System.Windows.Forms.Button cmdRST;
		public System.Windows.Forms.Button cmdRead;
		public System.Windows.Forms.TextBox txtResults;
		public System.Windows.Forms.Button cmdSpoll;
		public System.Windows.Forms.Button cmdDevClr;
		/// <summary>
		/// When checked, a command sent from cmdSend_Click that contains '?' is followed at once by
		/// a read.
		/// </summary>
		internal System.Windows.Forms.CheckBox ckAuto;
		public System.Windows.Forms.GroupBox frmTerm;
		/// <summary>
		/// When checked, sends end with Module1.NLend; otherwise they end with Module1.DABend.
		/// </summary>
		public System.Windows.Forms.CheckBox ckLF;
		/// <summary>
		/// When checked, a carriage return is appended to the command before its length is taken.
		/// </summary>
		public System.Windows.Forms.CheckBox ckCR;
		public System.Windows.Forms.Button cmdExit;
		public System.Windows.Forms.Button cmdInitialize;
		public System.Windows.Forms.ToolTip ToolTip1;
		internal System.Windows.Forms.Button cmdTrig;
		public System.Windows.Forms.GroupBox frmResults;
		public System.Windows.Forms.GroupBox frm488_1;
		public System.Windows.Forms.Button cmdIFC;
		public System.Windows.Forms.TextBox txtError;
		public System.Windows.Forms.GroupBox frmCMD;
		public System.Windows.Forms.Button cmdSend;
		public System.Windows.Forms.TextBox txtCmd;
		public System.Windows.Forms.Button cmdSet;
		public System.Windows.Forms.TextBox txtAddr;
		public System.Windows.Forms.GroupBox frmAddr;
		public System.Windows.Forms.PictureBox DorroTo;

		/// <summary>
		/// Created in InitializeComponent and owns ToolTip1; DisposeComponents releases it.
		/// </summary>
		private System.ComponentModel.IContainer components;

		public Form1() {
			// Stays false if InitializeComponent or any setup step throws, so the finally block
			// disposes the form before the exception leaves the constructor.
			bool InitSuccess =  false;

			try {
				InitializeComponent();

				this.txtError.Text = "";
				this.txtResults.Text = "";

				// Default device address
				this.txtAddr.Text = "";

				// Buttons
				this.cmdInitialize.Enabled = true;
				// Only Initialize and Exit start enabled; cmdInitialize_Click and cmdSet_Click
				// enable the rest in two stages.
				this.cmdExit.Enabled = true;
				this.cmdSet.Enabled = false;
				this.cmdRST.Enabled = false;
				this.cmdCLS.Enabled = false;
				this.cmdSend.Enabled = false;
				this.cmdRead.Enabled = false;
				this.cmdIFC.Enabled = false;
				this.cmdFindLstn.Enabled = false;
				this.cmdSpoll.Enabled = false;
				this.cmdDevClr.Enabled = false;
				this.cmdTrig.Enabled = false;

				// Check boxes
				this.ckCR.Checked = false;
				this.ckLF.Checked = true;
				this.ckAuto.Checked = true;

				// Text windows
				this.txtResults.Enabled = true;
				// The error box cannot be edited; gpiberr makes it visible, and success paths hide
				// it again.
				this.txtError.Enabled = false;

				InitSuccess = true;
			}
			finally {
				if (! InitSuccess) {
					base.Dispose(true);
				}

			}
		}
		private unsafe void cmdIFC_Click(System.Object sender, System.EventArgs e) {
			Module1.SendIFC(Module1.board);
			// Reads the status word that the preceding Module1 call left behind; a set ERR bit
			// means that call failed.
			if ((*Module1.__imp_ibsta & Module1.ERR) != 0) {
				gpiberr("Send error");
			}
			else {
				this.txtError.Visible = false;
				this.txtResults.Text = "Interface Clear sent";
			}
		}
		private unsafe void cmdDevClr_Click(System.Object sender, System.EventArgs e) {

			Module1.DevClear(Module1.board,Module1.addr);
			if ((*Module1.__imp_ibsta & Module1.ERR) != 0) {
				this.txtResults.Text = "DevClr Error";
				gpiberr("DevClr error");
			}
			else {
				this.txtError.Visible = false;
				this.txtResults.Text = "Selected Device Clear sent to device " + Module1.device;
			}

		}
		private unsafe void cmdTrig_Click(System.Object sender, System.EventArgs e) {

			Module1.Trigger(Module1.board,Module1.addr);
			if ((*Module1.__imp_ibsta & Module1.ERR) != 0) {
				this.txtResults.Text = "DevTrigger Error";
				gpiberr("Send error");
			}
			else {
				this.txtError.Visible = false;
				this.txtResults.Text = "Device Trigger (GET) sent to device" + Module1.device;
			}
		}
		private void cmdExit_Click(System.Object sender, System.EventArgs e) {
			this.Close();
		}
		private unsafe void cmdSend_Click(System.Object sender, System.EventArgs e) {
			string sCommand = null;
			int i;
			i = 0;

			this.txtResults.Text = "";
			sCommand = this.txtCmd.Text;
			if (this.ckCR.Checked) {
				sCommand = sCommand + '\r';
			}
			int ResultLength;
			short EOTMode;
			int pos1 = 0;
			sbyte* tResultArray;
			// Copies the command, including any appended CR, into unmanaged ANSI memory that Send
			// reads through tResultArray.
			IntPtr buffer_ptr = System.Runtime.InteropServices.Marshal.StringToHGlobalAnsi(sCommand);
			tResultArray = (sbyte *)buffer_ptr.ToPointer();

			if (this.ckLF.Checked) {
				EOTMode = Module1.NLend;
			}
			else {
				EOTMode = Module1.DABend;
			}

			Module1.Send(Module1.board,Module1.addr,tResultArray,sCommand.Length, EOTMode);
			// Freed straight after Send, so the buffer is released whether or not the call failed.
			System.Runtime.InteropServices.Marshal.FreeHGlobal(buffer_ptr);
			if ((*Module1.__imp_ibsta & Module1.ERR) != 0 ) { 
				gpiberr("Send error");
			}
			else {
				ResultLength = sCommand.Length;
				// Decides whether the command is a query, meaning it contains '?'. For "*IDN?" the
				// first IndexOf returns 4 and the loop breaks. Without a '?' pos1 stays -1 through
				// every pass. If the text is empty and CR is off, the loop never runs and pos1
				// keeps its initial 0, so the query branch is taken.
				while ( i < ResultLength && pos1 > -2)
				{
					pos1 = sCommand.IndexOf("?", i);
					if (pos1 != -1)
					{
						break;
					}
					i++;
				}
				if (pos1 != -1)
				{
					if (this.ckAuto.Checked) {
						// The reply from cmdRead_Click replaces the text in txtResults.
						cmdRead_Click(this.cmdRead, System.EventArgs.Empty);
					}
					else {
						this.txtResults.Text = "Send String => " + sCommand;
					}
				}
				else {
					this.txtResults.Text = "Send String => " + sCommand;
				}
			}
		}
		private unsafe void cmdInitialize_Click(System.Object sender, System.EventArgs e) {
			// Always uses board index 0, which is the GPIB0 named in the success message.
			Module1.board = 0;
			Module1.SendIFC(Module1.board);
			if ((*Module1.__imp_ibsta & Module1.ERR) != 0) {
				gpiberr("Initialize error");
			}
			else {
				this.txtError.Visible = false;
				this.txtResults.Text = "Board GPIB0 initialized, Interface Clear sent";
				this.cmdSet.Enabled = true;
				this.cmdIFC.Enabled = true;
				this.cmdFindLstn.Enabled = true;
			}
		}
		private void cmdSet_Click(System.Object sender, System.EventArgs e) {
			int address;
			// Trims the input, then rejects any non-number or any value outside 0 to 30 inclusive.
			// For example, " 5" becomes 5, while "31" or "abc" shows the prompt and leaves the
			// address unchanged.
			if (!int.TryParse(this.txtAddr.Text.Trim(), out address) || address < 0 || address > 30) {
				this.txtResults.Text = "Enter a device address from 0 to 30";
				return;
			}
			// The short copy goes to the Module1 calls, and the int copy is used in result
			// messages.
			Module1.addr = (short)address;
			Module1.device = address;
			this.txtResults.Text = "Device address set to " + Module1.device;
			this.cmdSend.Enabled = true;
			this.cmdRead.Enabled = true;
			this.cmdSpoll.Enabled = true;
			this.cmdDevClr.Enabled = true;
			this.cmdTrig.Enabled = true;
			this.cmdRST.Enabled = true;
			this.cmdCLS.Enabled = true;
		}
		private unsafe void cmdRead_Click(System.Object sender, System.EventArgs e) {
			// Receive may fill at most 256 bytes of this stack buffer and stops at STOPend. The
			// string is then built from the byte count it reports in ibcntl, and trailing CR/LF is
			// trimmed. For example, a 6-byte reply "1.23\r\n" is shown as "1.23".
			sbyte* reply = stackalloc sbyte[256];
			Module1.Receive(Module1.board, Module1.addr, reply, 256, Module1.STOPend);
			if ((*Module1.__imp_ibsta & Module1.ERR) != 0) {
				gpiberr("Read error");
			}
			else {
				this.txtError.Visible = false;
				this.txtResults.Text = new string(reply, 0, *Module1.__imp_ibcntl).TrimEnd('\r', '\n');
			}
		}
		private unsafe void cmdSpoll_Click(System.Object sender, System.EventArgs e) {
			short response = 0;
			// The status byte is written into the local through its address.
			Module1.ReadStatusByte(Module1.board, Module1.addr, &response);
			if ((*Module1.__imp_ibsta & Module1.ERR) != 0) {
				gpiberr("Serial Poll error");
			}
			else {
				this.txtError.Visible = false;
				this.txtResults.Text = "Serial poll response for device " + Module1.device + " = " + response;
			}
		}
		private unsafe void cmdFindLstn_Click(System.Object sender, System.EventArgs e) {
			// Both arrays hold 31 entries. The address list is primaries 1 to 30 followed by -1 at
			// index 30, and FindLstn may fill up to 31 listeners.
			short[] addresses = new short[31];
			short[] listeners = new short[31];
			for (int i = 0; i < 30; i++) {
				addresses[i] = (short)(i + 1);
			}
			addresses[30] = -1;
			Module1.FindLstn(Module1.board, addresses, listeners, 31);
			if ((*Module1.__imp_ibsta & Module1.ERR) != 0) {
				gpiberr("FindLstn error");
				return;
			}
			this.txtError.Visible = false;
			// After FindLstn, ibcntl holds the number of listeners stored in listeners.
			if (*Module1.__imp_ibcntl == 0) {
				this.txtResults.Text = "No listeners found";
				return;
			}
			// A listener at a secondary address is shown as primary*100 + secondary, 502 for 5, 2.
			string found = "";
			for (int i = 0; i < *Module1.__imp_ibcntl; i++) {
				// The high byte holds the secondary part and the low byte the primary. For
				// example, 0x6205 gives sad 98 and primary 5, so 5*100 + 98 - 96 = 502. A zero
				// high byte prints the value unchanged.
				int sad = listeners[i] >> 8;
				found = found + " " + (sad == 0 ? listeners[i] : (listeners[i] & 0xFF) * 100 + sad - 96);
			}
			this.txtResults.Text = "Listeners found at:" + found;
		}
		private void cmdRST_Click(System.Object sender, System.EventArgs e) {
			SendMessage("*RST");
		}
		private void cmdCLS_Click(System.Object sender, System.EventArgs e) {
			SendMessage("*CLS");
		}
		/// <summary>
		/// Sends a command with the CR choice and the end mode that cmdSend_Click uses.
		/// </summary>
		private unsafe void SendMessage(string sCommand) {
			// The CR goes on before the length is taken, so Send counts it; the success message
			// trims it off again.
			if (this.ckCR.Checked) {
				sCommand = sCommand + '\r';
			}
			IntPtr buffer_ptr = System.Runtime.InteropServices.Marshal.StringToHGlobalAnsi(sCommand);
			Module1.Send(Module1.board, Module1.addr, (sbyte*)buffer_ptr.ToPointer(), sCommand.Length, this.ckLF.Checked ? Module1.NLend : Module1.DABend);
			System.Runtime.InteropServices.Marshal.FreeHGlobal(buffer_ptr);
			if ((*Module1.__imp_ibsta & Module1.ERR) != 0) {
				gpiberr("Send error");
			}
			else {
				this.txtError.Visible = false;
				this.txtResults.Text = sCommand.TrimEnd('\r') + " sent to device " + Module1.device;
			}
		}
		/// <summary>
		/// Builds a single line of diagnostics. It gives the caller's message and the raw ibsta
		/// value, then the name of each set status bit in a fixed order. Next come the iberr number
		/// and, if iberr equals one of the listed codes, that code's name. The line ends with the
		/// ibcntl count.
		/// </summary>
		private unsafe void gpiberr(string Msg) {
			string ES = null;
			string BS = null;
			ES = "";
			// The "&d" is literal text placed in front of the decimal status value.
			Msg = Msg + ",  GPIB32Funcs.ibsta = &d" + *Module1.__imp_ibsta + " <";
			BS = "";

			if ((*Module1.__imp_ibsta & Module1.ERR) != 0) {
				BS = BS + "ERR ";
			}

			if ((*Module1.__imp_ibsta & Module1.TIMO) != 0) {
				BS = BS + "TIMO ";
			}
			if ((*Module1.__imp_ibsta & Module1.END) != 0) {
				BS = BS + "END ";
			}
			if ((*Module1.__imp_ibsta & Module1.SRQI) != 0) {
				BS = BS + "SRQI ";
			}
			if ((*Module1.__imp_ibsta & Module1.RQS) != 0) {
				BS = BS + "RQS ";
			}
			if ((*Module1.__imp_ibsta & Module1.SPOLL) != 0) {
				BS = BS + "SPOLL ";
			}
			if ((*Module1.__imp_ibsta & Module1.EVENT) != 0) {
				BS = BS + "EVENT ";
			}
			if ((*Module1.__imp_ibsta & Module1.CMPL) != 0) {
				BS = BS + "CMPL ";
			}
			if ((*Module1.__imp_ibsta & Module1.LOK) != 0) {
				BS = BS + "LOK ";
			}
			if ((*Module1.__imp_ibsta & Module1.REM) != 0) {
				BS = BS + "REM ";
			}
			if ((*Module1.__imp_ibsta & Module1.CIC) != 0) {
				BS = BS + "CIC ";
			}
			if ((*Module1.__imp_ibsta & Module1.ATN) != 0) {
				BS = BS + "ATN ";
			}
			if ((*Module1.__imp_ibsta & Module1.TACS) != 0) {
				BS = BS + "TACS ";
			}
			if ((*Module1.__imp_ibsta & Module1.LACS) != 0) {
				BS = BS + "LACS ";
			}
			if ((*Module1.__imp_ibsta & Module1.DTAS) != 0) {
				BS = BS + "DTAS ";
			}
			if ((*Module1.__imp_ibsta & Module1.DCAS) != 0) {
				BS = BS + "DCAS ";
			}

			Msg = Msg + "  " + BS + " >, GPIB32Funcs.iberr = " + *Module1.__imp_iberr;
			// These are independent tests, so ES keeps the last matching name. If none matches, ES
			// stays empty and only the number is shown.
			if (*Module1.__imp_iberr == Module1.ECIC)
				ES = " ECIC <Not CIC>";

			if (*Module1.__imp_iberr == Module1.ENOL)
				ES = " ENOL <No Listener>";

			if (*Module1.__imp_iberr == Module1.EADR)
				ES = " EADR <Address error>";

			if (*Module1.__imp_iberr == Module1.EARG)
				ES = " EARG <Invalid argument>";

			if (*Module1.__imp_iberr == Module1.ESAC)
				ES = " ESAC <Not Sys Ctrlr>";

			if (*Module1.__imp_iberr == Module1.EABO)
				ES = " EABO <Operation aborted>";

			if (*Module1.__imp_iberr == Module1.ENEB)
				ES = " ENEB <No GPIB board>";

			if (*Module1.__imp_iberr == Module1.EOIP)
				ES = " EOIP <Async I/O in prg>";

			if (*Module1.__imp_iberr == Module1.ECAP)
				ES = " ECAP <No capability>";

			if (*Module1.__imp_iberr == Module1.EFSO)
				ES = " EFSO <File sys. error>";

			if (*Module1.__imp_iberr == Module1.EBUS)
				ES = " EBUS <Command error>";

			if (*Module1.__imp_iberr == Module1.ESTB)
				ES = " ESTB <Status byte lost>";

			if (*Module1.__imp_iberr == Module1.ESRQ)
				ES = " ESRQ <SRQ stuck on>";

			if (*Module1.__imp_iberr == Module1.ETAB)
				ES = " ETAB <Table Overflow>";

			Msg = Msg + ES + ", GPIB32Funcs.ibcnt = " + *Module1.__imp_ibcntl;

			this.txtError.Text = Msg;
			this.txtError.Visible = true;
		}

		//Form overrides dispose to clean up the component list.
		protected override void Dispose(bool disposing) {
			// With disposing true, the components are released first, and the finally block still
			// calls base.Dispose if that throws.
			if (disposing) {
				try {
					DisposeComponents();
				}
				finally {
					base.Dispose(disposing);
				}
			}
			else {
				base.Dispose(false);
			}

		}

		#region Windows Form Designer generated code

		/// <summary>
		/// components is null when InitializeComponent never ran, for instance if the constructor
		/// failed early.
		/// </summary>
		private void DisposeComponents() {
			if (components != null) {
				components.Dispose();
			}

		}

		//NOTE: The following procedure is required by the Windows Form Designer
		//It can be modified using the Windows Form Designer.  
		//Do not modify it using the code editor.
		private void InitializeComponent() {
			System.ComponentModel.ComponentResourceManager resources = null;
			this.components = new System.ComponentModel.Container();
			resources = new System.ComponentModel.ComponentResourceManager(typeof(Form1));
			this.frm488_2 = new System.Windows.Forms.GroupBox();
			this.cmdFindLstn = new System.Windows.Forms.Button();
			this.cmdCLS = new System.Windows.Forms.Button();
			this.cmdRST = new System.Windows.Forms.Button();
			this.cmdRead = new System.Windows.Forms.Button();
			this.txtResults = new System.Windows.Forms.TextBox();
			this.cmdSpoll = new System.Windows.Forms.Button();
			this.cmdDevClr = new System.Windows.Forms.Button();
			this.ckAuto = new System.Windows.Forms.CheckBox();
			this.frmTerm = new System.Windows.Forms.GroupBox();
			this.ckLF = new System.Windows.Forms.CheckBox();
			this.ckCR = new System.Windows.Forms.CheckBox();
			this.cmdExit = new System.Windows.Forms.Button();
			this.cmdInitialize = new System.Windows.Forms.Button();
			this.ToolTip1 = new System.Windows.Forms.ToolTip(this.components);
			this.cmdTrig = new System.Windows.Forms.Button();
			this.frmResults = new System.Windows.Forms.GroupBox();
			this.frm488_1 = new System.Windows.Forms.GroupBox();
			this.cmdIFC = new System.Windows.Forms.Button();
			this.txtError = new System.Windows.Forms.TextBox();
			this.frmCMD = new System.Windows.Forms.GroupBox();
			this.cmdSend = new System.Windows.Forms.Button();
			this.txtCmd = new System.Windows.Forms.TextBox();
			this.cmdSet = new System.Windows.Forms.Button();
			this.txtAddr = new System.Windows.Forms.TextBox();
			this.frmAddr = new System.Windows.Forms.GroupBox();
			this.DorroTo = new System.Windows.Forms.PictureBox();
			this.frm488_2.SuspendLayout();
			this.frmTerm.SuspendLayout();
			this.frmResults.SuspendLayout();
			this.frm488_1.SuspendLayout();
			this.frmCMD.SuspendLayout();
			this.frmAddr.SuspendLayout();
			((System.ComponentModel.ISupportInitialize)(this.DorroTo)).BeginInit();
			this.SuspendLayout();
			// 
			// frm488_2
			// 
			this.frm488_2.BackColor = System.Drawing.SystemColors.Control;
			this.frm488_2.Controls.Add(this.cmdFindLstn);
			this.frm488_2.Controls.Add(this.cmdCLS);
			this.frm488_2.Controls.Add(this.cmdRST);
			this.frm488_2.Font = new System.Drawing.Font("Arial", 8F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.frm488_2.ForeColor = System.Drawing.SystemColors.ControlText;
			this.frm488_2.Location = new System.Drawing.Point(466, 276);
			this.frm488_2.Name = "frm488_2";
			this.frm488_2.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this.frm488_2.Size = new System.Drawing.Size(97, 129);
			this.frm488_2.TabIndex = 38;
			this.frm488_2.TabStop = false;
			this.frm488_2.Text = "488.2 Cmds";
			// 
			// cmdFindLstn
			// 
			this.cmdFindLstn.BackColor = System.Drawing.SystemColors.Control;
			this.cmdFindLstn.Cursor = System.Windows.Forms.Cursors.Default;
			this.cmdFindLstn.Font = new System.Drawing.Font("Arial", 8F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.cmdFindLstn.ForeColor = System.Drawing.SystemColors.ControlText;
			this.cmdFindLstn.Location = new System.Drawing.Point(10, 24);
			this.cmdFindLstn.Name = "cmdFindLstn";
			this.cmdFindLstn.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this.cmdFindLstn.Size = new System.Drawing.Size(77, 25);
			this.cmdFindLstn.TabIndex = 22;
			this.cmdFindLstn.Text = "FindLstn";
			this.cmdFindLstn.UseVisualStyleBackColor = false;
			this.cmdFindLstn.Click += new System.EventHandler(this.cmdFindLstn_Click);
			// 
			// cmdCLS
			// 
			this.cmdCLS.BackColor = System.Drawing.SystemColors.Control;
			this.cmdCLS.Cursor = System.Windows.Forms.Cursors.Default;
			this.cmdCLS.Font = new System.Drawing.Font("Arial", 8F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.cmdCLS.ForeColor = System.Drawing.SystemColors.ControlText;
			this.cmdCLS.Location = new System.Drawing.Point(10, 96);
			this.cmdCLS.Name = "cmdCLS";
			this.cmdCLS.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this.cmdCLS.Size = new System.Drawing.Size(77, 25);
			this.cmdCLS.TabIndex = 9;
			this.cmdCLS.Text = "Send  *CLS";
			this.cmdCLS.UseVisualStyleBackColor = false;
			this.cmdCLS.Click += new System.EventHandler(this.cmdCLS_Click);
			// 
			// cmdRST
			// 
			this.cmdRST.BackColor = System.Drawing.SystemColors.Control;
			this.cmdRST.Cursor = System.Windows.Forms.Cursors.Default;
			this.cmdRST.Font = new System.Drawing.Font("Arial", 8F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.cmdRST.ForeColor = System.Drawing.SystemColors.ControlText;
			this.cmdRST.Location = new System.Drawing.Point(10, 60);
			this.cmdRST.Name = "cmdRST";
			this.cmdRST.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this.cmdRST.Size = new System.Drawing.Size(77, 25);
			this.cmdRST.TabIndex = 8;
			this.cmdRST.Text = "Send *RST";
			this.cmdRST.UseVisualStyleBackColor = false;
			this.cmdRST.Click += new System.EventHandler(this.cmdRST_Click);
			// 
			// cmdRead
			// 
			this.cmdRead.BackColor = System.Drawing.SystemColors.Control;
			this.cmdRead.Cursor = System.Windows.Forms.Cursors.Default;
			this.cmdRead.Font = new System.Drawing.Font("Arial", 8F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.cmdRead.ForeColor = System.Drawing.SystemColors.ControlText;
			this.cmdRead.Location = new System.Drawing.Point(192, 16);
			this.cmdRead.Name = "cmdRead";
			this.cmdRead.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this.cmdRead.Size = new System.Drawing.Size(169, 25);
			this.cmdRead.TabIndex = 16;
			this.cmdRead.Text = "Read Device Response";
			this.cmdRead.UseVisualStyleBackColor = false;
			this.cmdRead.Click += new System.EventHandler(this.cmdRead_Click);
			// 
			// txtResults
			// 
			this.txtResults.AcceptsReturn = true;
			this.txtResults.BackColor = System.Drawing.SystemColors.Window;
			this.txtResults.Cursor = System.Windows.Forms.Cursors.IBeam;
			this.txtResults.Font = new System.Drawing.Font("Arial", 8F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.txtResults.ForeColor = System.Drawing.SystemColors.WindowText;
			this.txtResults.Location = new System.Drawing.Point(16, 56);
			this.txtResults.MaxLength = 0;
			this.txtResults.Multiline = true;
			this.txtResults.Name = "txtResults";
			this.txtResults.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this.txtResults.Size = new System.Drawing.Size(353, 65);
			this.txtResults.TabIndex = 15;
			// 
			// cmdSpoll
			// 
			this.cmdSpoll.BackColor = System.Drawing.SystemColors.Control;
			this.cmdSpoll.Cursor = System.Windows.Forms.Cursors.Default;
			this.cmdSpoll.Font = new System.Drawing.Font("Arial", 8F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.cmdSpoll.ForeColor = System.Drawing.SystemColors.ControlText;
			this.cmdSpoll.Location = new System.Drawing.Point(9, 104);
			this.cmdSpoll.Name = "cmdSpoll";
			this.cmdSpoll.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this.cmdSpoll.Size = new System.Drawing.Size(77, 25);
			this.cmdSpoll.TabIndex = 23;
			this.cmdSpoll.Text = "Serial Poll";
			this.cmdSpoll.UseVisualStyleBackColor = false;
			this.cmdSpoll.Click += new System.EventHandler(this.cmdSpoll_Click);
			// 
			// cmdDevClr
			// 
			this.cmdDevClr.BackColor = System.Drawing.SystemColors.Control;
			this.cmdDevClr.Cursor = System.Windows.Forms.Cursors.Default;
			this.cmdDevClr.Font = new System.Drawing.Font("Arial", 8F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.cmdDevClr.ForeColor = System.Drawing.SystemColors.ControlText;
			this.cmdDevClr.Location = new System.Drawing.Point(8, 68);
			this.cmdDevClr.Name = "cmdDevClr";
			this.cmdDevClr.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this.cmdDevClr.Size = new System.Drawing.Size(77, 25);
			this.cmdDevClr.TabIndex = 20;
			this.cmdDevClr.Text = "Device Clear";
			this.cmdDevClr.UseVisualStyleBackColor = false;
			this.cmdDevClr.Click += new System.EventHandler(this.cmdDevClr_Click);
			// 
			// ckAuto
			// 
			this.ckAuto.AccessibleName = "ckAutoQuery";
			this.ckAuto.AutoSize = true;
			this.ckAuto.Location = new System.Drawing.Point(16, 24);
			this.ckAuto.Name = "ckAuto";
			this.ckAuto.Size = new System.Drawing.Size(82, 18);
			this.ckAuto.TabIndex = 17;
			this.ckAuto.Text = "Auto Query";
			this.ckAuto.UseVisualStyleBackColor = true;
			// 
			// frmTerm
			// 
			this.frmTerm.BackColor = System.Drawing.SystemColors.Control;
			this.frmTerm.Controls.Add(this.ckLF);
			this.frmTerm.Controls.Add(this.ckCR);
			this.frmTerm.Font = new System.Drawing.Font("Arial", 8F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.frmTerm.ForeColor = System.Drawing.SystemColors.ControlText;
			this.frmTerm.Location = new System.Drawing.Point(38, 122);
			this.frmTerm.Name = "frmTerm";
			this.frmTerm.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this.frmTerm.Size = new System.Drawing.Size(217, 57);
			this.frmTerm.TabIndex = 40;
			this.frmTerm.TabStop = false;
			this.frmTerm.Text = "Command Terminators";
			// 
			// ckLF
			// 
			this.ckLF.BackColor = System.Drawing.SystemColors.Control;
			this.ckLF.Cursor = System.Windows.Forms.Cursors.Default;
			this.ckLF.Font = new System.Drawing.Font("Arial", 8F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.ckLF.ForeColor = System.Drawing.SystemColors.ControlText;
			this.ckLF.Location = new System.Drawing.Point(120, 32);
			this.ckLF.Name = "ckLF";
			this.ckLF.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this.ckLF.Size = new System.Drawing.Size(41, 17);
			this.ckLF.TabIndex = 19;
			this.ckLF.Text = "LF";
			this.ckLF.UseVisualStyleBackColor = false;
			// 
			// ckCR
			// 
			this.ckCR.BackColor = System.Drawing.SystemColors.Control;
			this.ckCR.Cursor = System.Windows.Forms.Cursors.Default;
			this.ckCR.Font = new System.Drawing.Font("Arial", 8F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.ckCR.ForeColor = System.Drawing.SystemColors.ControlText;
			this.ckCR.Location = new System.Drawing.Point(16, 24);
			this.ckCR.Name = "ckCR";
			this.ckCR.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this.ckCR.Size = new System.Drawing.Size(49, 25);
			this.ckCR.TabIndex = 18;
			this.ckCR.Text = "CR";
			this.ckCR.UseVisualStyleBackColor = false;
			// 
			// cmdExit
			// 
			this.cmdExit.BackColor = System.Drawing.SystemColors.Control;
			this.cmdExit.Cursor = System.Windows.Forms.Cursors.Default;
			this.cmdExit.Font = new System.Drawing.Font("Arial", 8F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.cmdExit.ForeColor = System.Drawing.SystemColors.ControlText;
			this.cmdExit.Location = new System.Drawing.Point(482, 476);
			this.cmdExit.Name = "cmdExit";
			this.cmdExit.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this.cmdExit.Size = new System.Drawing.Size(77, 25);
			this.cmdExit.TabIndex = 35;
			this.cmdExit.Text = "Exit";
			this.cmdExit.UseVisualStyleBackColor = false;
			this.cmdExit.Click += new System.EventHandler(this.cmdExit_Click);
			// 
			// cmdInitialize
			// 
			this.cmdInitialize.BackColor = System.Drawing.SystemColors.Control;
			this.cmdInitialize.Cursor = System.Windows.Forms.Cursors.Default;
			this.cmdInitialize.Font = new System.Drawing.Font("Arial", 8F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.cmdInitialize.ForeColor = System.Drawing.SystemColors.ControlText;
			this.cmdInitialize.Location = new System.Drawing.Point(54, 74);
			this.cmdInitialize.Name = "cmdInitialize";
			this.cmdInitialize.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this.cmdInitialize.Size = new System.Drawing.Size(73, 25);
			this.cmdInitialize.TabIndex = 34;
			this.cmdInitialize.Text = "Initialize";
			this.cmdInitialize.UseVisualStyleBackColor = false;
			this.cmdInitialize.Click += new System.EventHandler(this.cmdInitialize_Click);
			// 
			// cmdTrig
			// 
			this.cmdTrig.Location = new System.Drawing.Point(9, 141);
			this.cmdTrig.Name = "cmdTrig";
			this.cmdTrig.Size = new System.Drawing.Size(77, 25);
			this.cmdTrig.TabIndex = 24;
			this.cmdTrig.Text = "Trigger";
			this.cmdTrig.UseVisualStyleBackColor = true;
			this.cmdTrig.Click += new System.EventHandler(this.cmdTrig_Click);
			// 
			// frmResults
			// 
			this.frmResults.BackColor = System.Drawing.SystemColors.Control;
			this.frmResults.Controls.Add(this.ckAuto);
			this.frmResults.Controls.Add(this.cmdRead);
			this.frmResults.Controls.Add(this.txtResults);
			this.frmResults.Font = new System.Drawing.Font("Arial", 8F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.frmResults.ForeColor = System.Drawing.SystemColors.ControlText;
			this.frmResults.Location = new System.Drawing.Point(38, 266);
			this.frmResults.Name = "frmResults";
			this.frmResults.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this.frmResults.Size = new System.Drawing.Size(377, 129);
			this.frmResults.TabIndex = 41;
			this.frmResults.TabStop = false;
			this.frmResults.Text = "Device Response";
			// 
			// frm488_1
			// 
			this.frm488_1.BackColor = System.Drawing.SystemColors.Control;
			this.frm488_1.Controls.Add(this.cmdTrig);
			this.frm488_1.Controls.Add(this.cmdSpoll);
			this.frm488_1.Controls.Add(this.cmdDevClr);
			this.frm488_1.Controls.Add(this.cmdIFC);
			this.frm488_1.Font = new System.Drawing.Font("Arial", 8F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.frm488_1.ForeColor = System.Drawing.SystemColors.ControlText;
			this.frm488_1.Location = new System.Drawing.Point(466, 57);
			this.frm488_1.Name = "frm488_1";
			this.frm488_1.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this.frm488_1.Size = new System.Drawing.Size(97, 180);
			this.frm488_1.TabIndex = 37;
			this.frm488_1.TabStop = false;
			this.frm488_1.Text = "488.1 Cmds";
			// 
			// cmdIFC
			// 
			this.cmdIFC.BackColor = System.Drawing.SystemColors.Control;
			this.cmdIFC.Cursor = System.Windows.Forms.Cursors.Default;
			this.cmdIFC.Font = new System.Drawing.Font("Arial", 8F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.cmdIFC.ForeColor = System.Drawing.SystemColors.ControlText;
			this.cmdIFC.Location = new System.Drawing.Point(7, 33);
			this.cmdIFC.Name = "cmdIFC";
			this.cmdIFC.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this.cmdIFC.Size = new System.Drawing.Size(77, 25);
			this.cmdIFC.TabIndex = 7;
			this.cmdIFC.Text = "Send IFC";
			this.cmdIFC.UseVisualStyleBackColor = false;
			this.cmdIFC.Click += new System.EventHandler(this.cmdIFC_Click);
			// 
			// txtError
			// 
			this.txtError.AcceptsReturn = true;
			this.txtError.BackColor = System.Drawing.SystemColors.Window;
			this.txtError.Cursor = System.Windows.Forms.Cursors.IBeam;
			this.txtError.Font = new System.Drawing.Font("Arial", 8F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.txtError.ForeColor = System.Drawing.SystemColors.WindowText;
			this.txtError.Location = new System.Drawing.Point(26, 13);
			this.txtError.MaxLength = 0;
			this.txtError.Name = "txtError";
			this.txtError.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this.txtError.Size = new System.Drawing.Size(537, 20);
			this.txtError.TabIndex = 42;
			this.txtError.Visible = false;
			// 
			// frmCMD
			// 
			this.frmCMD.BackColor = System.Drawing.SystemColors.Control;
			this.frmCMD.Controls.Add(this.cmdSend);
			this.frmCMD.Controls.Add(this.txtCmd);
			this.frmCMD.Font = new System.Drawing.Font("Arial", 8F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.frmCMD.ForeColor = System.Drawing.SystemColors.ControlText;
			this.frmCMD.Location = new System.Drawing.Point(38, 194);
			this.frmCMD.Name = "frmCMD";
			this.frmCMD.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this.frmCMD.Size = new System.Drawing.Size(377, 57);
			this.frmCMD.TabIndex = 39;
			this.frmCMD.TabStop = false;
			this.frmCMD.Text = "Device Command";
			// 
			// cmdSend
			// 
			this.cmdSend.BackColor = System.Drawing.SystemColors.Control;
			this.cmdSend.Cursor = System.Windows.Forms.Cursors.Default;
			this.cmdSend.Font = new System.Drawing.Font("Arial", 8F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.cmdSend.ForeColor = System.Drawing.SystemColors.ControlText;
			this.cmdSend.Location = new System.Drawing.Point(320, 24);
			this.cmdSend.Name = "cmdSend";
			this.cmdSend.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this.cmdSend.Size = new System.Drawing.Size(49, 25);
			this.cmdSend.TabIndex = 12;
			this.cmdSend.Text = "Send";
			this.cmdSend.UseVisualStyleBackColor = false;
			this.cmdSend.Click += new System.EventHandler(this.cmdSend_Click);
			// 
			// txtCmd
			// 
			this.txtCmd.AcceptsReturn = true;
			this.txtCmd.BackColor = System.Drawing.SystemColors.Window;
			this.txtCmd.Cursor = System.Windows.Forms.Cursors.IBeam;
			this.txtCmd.Font = new System.Drawing.Font("Arial", 8F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.txtCmd.ForeColor = System.Drawing.SystemColors.WindowText;
			this.txtCmd.Location = new System.Drawing.Point(16, 24);
			this.txtCmd.MaxLength = 0;
			this.txtCmd.Name = "txtCmd";
			this.txtCmd.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this.txtCmd.Size = new System.Drawing.Size(281, 20);
			this.txtCmd.TabIndex = 11;
			// 
			// cmdSet
			// 
			this.cmdSet.BackColor = System.Drawing.SystemColors.Control;
			this.cmdSet.Cursor = System.Windows.Forms.Cursors.Default;
			this.cmdSet.Font = new System.Drawing.Font("Arial", 8F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.cmdSet.ForeColor = System.Drawing.SystemColors.ControlText;
			this.cmdSet.Location = new System.Drawing.Point(72, 24);
			this.cmdSet.Name = "cmdSet";
			this.cmdSet.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this.cmdSet.Size = new System.Drawing.Size(49, 25);
			this.cmdSet.TabIndex = 4;
			this.cmdSet.Text = "Set";
			this.cmdSet.UseVisualStyleBackColor = false;
			this.cmdSet.Click += new System.EventHandler(this.cmdSet_Click);
			// 
			// txtAddr
			// 
			this.txtAddr.AcceptsReturn = true;
			this.txtAddr.BackColor = System.Drawing.SystemColors.Window;
			this.txtAddr.Cursor = System.Windows.Forms.Cursors.IBeam;
			this.txtAddr.Font = new System.Drawing.Font("Arial", 8F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.txtAddr.ForeColor = System.Drawing.SystemColors.WindowText;
			this.txtAddr.Location = new System.Drawing.Point(8, 24);
			this.txtAddr.MaxLength = 0;
			this.txtAddr.Name = "txtAddr";
			this.txtAddr.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this.txtAddr.Size = new System.Drawing.Size(33, 20);
			this.txtAddr.TabIndex = 3;
			// 
			// frmAddr
			// 
			this.frmAddr.BackColor = System.Drawing.SystemColors.Menu;
			this.frmAddr.Controls.Add(this.cmdSet);
			this.frmAddr.Controls.Add(this.txtAddr);
			this.frmAddr.Font = new System.Drawing.Font("Arial", 8F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.frmAddr.ForeColor = System.Drawing.SystemColors.ControlText;
			this.frmAddr.Location = new System.Drawing.Point(158, 58);
			this.frmAddr.Name = "frmAddr";
			this.frmAddr.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this.frmAddr.Size = new System.Drawing.Size(137, 57);
			this.frmAddr.TabIndex = 36;
			this.frmAddr.TabStop = false;
			this.frmAddr.Text = "Device Address";
			// 
			// DorroTo
			// 
			this.DorroTo.Cursor = System.Windows.Forms.Cursors.Default;
			this.DorroTo.Image = ((System.Drawing.Image)(resources.GetObject("DorroTo.Image")));
			this.DorroTo.Location = new System.Drawing.Point(433, 411);
			this.DorroTo.Name = "DorroTo";
			this.DorroTo.Size = new System.Drawing.Size(157, 51);
			this.DorroTo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage;
			this.DorroTo.TabIndex = 44;
			this.DorroTo.TabStop = false;
			// 
			// Form1
			// 
			this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
			this.ClientSize = new System.Drawing.Size(605, 537);
			this.Controls.Add(this.frm488_2);
			this.Controls.Add(this.frmTerm);
			this.Controls.Add(this.cmdExit);
			this.Controls.Add(this.cmdInitialize);
			this.Controls.Add(this.frmResults);
			this.Controls.Add(this.frm488_1);
			this.Controls.Add(this.txtError);
			this.Controls.Add(this.frmCMD);
			this.Controls.Add(this.frmAddr);
			this.Controls.Add(this.DorroTo);
			this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
			this.Name = "Form1";
			this.Text = "Contoso Visual C++ Demo";
			this.frm488_2.ResumeLayout(false);
			this.frmTerm.ResumeLayout(false);
			this.frmResults.ResumeLayout(false);
			this.frmResults.PerformLayout();
			this.frm488_1.ResumeLayout(false);
			this.frmCMD.ResumeLayout(false);
			this.frmCMD.PerformLayout();
			this.frmAddr.ResumeLayout(false);
			this.frmAddr.PerformLayout();
			((System.ComponentModel.ISupportInitialize)(this.DorroTo)).EndInit();
			this.ResumeLayout(false);
			this.PerformLayout();

		}

		#endregion

	}

}
