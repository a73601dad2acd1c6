namespace vc_demo {
	using System.Runtime.InteropServices;

	/// <summary>
	/// The demo's globals, the driver's status bits, error codes and end modes, and its entry
	/// points in C form. Each entry point hands on to GPIB32Funcs and then copies the status of
	/// that call to where __imp_ibsta, __imp_iberr and __imp_ibcntl point.
	/// </summary>
	public static unsafe class Module1 {
		/// <summary>The board, the device address passed to the driver, and the address shown in messages.</summary>
		public static int board;
		public static short addr;
		public static int device;

		public const int ERR = 0x8000, TIMO = 0x4000, END = 0x2000, SRQI = 0x1000, RQS = 0x800, SPOLL = 0x400,
			EVENT = 0x200, CMPL = 0x100, LOK = 0x80, REM = 0x40, CIC = 0x20, ATN = 0x10, TACS = 0x8, LACS = 0x4,
			DTAS = 0x2, DCAS = 0x1;
		public const int ECIC = 1, ENOL = 2, EADR = 3, EARG = 4, ESAC = 5, EABO = 6, ENEB = 7, EOIP = 10,
			ECAP = 11, EFSO = 12, EBUS = 14, ESTB = 15, ESRQ = 16, ETAB = 20;
		public const short NLend = 1, DABend = 2;
		/// <summary>Receive's termination: read up to END.</summary>
		public const int STOPend = 0x100;

		public static readonly int* __imp_ibsta = (int*)Marshal.AllocHGlobal(3 * sizeof(int));
		public static readonly int* __imp_iberr = __imp_ibsta + 1;
		public static readonly int* __imp_ibcntl = __imp_ibsta + 2;

		static void Status() {
			*__imp_ibsta = GPIB32Funcs.ibsta;
			*__imp_iberr = GPIB32Funcs.iberr;
			*__imp_ibcntl = GPIB32Funcs.ibcntl;
		}

		public static void SendIFC(int board) {
			GPIB32Funcs.SendIFC(board);
			Status();
		}

		public static void DevClear(int board, short address) {
			GPIB32Funcs.DevClear(board, address);
			Status();
		}

		public static void Trigger(int board, short address) {
			GPIB32Funcs.Trigger(board, address);
			Status();
		}

		public static void Send(int board, short address, sbyte* buffer, int count, short eotmode) {
			GPIB32Funcs.Send(board, address, new string(buffer, 0, count), eotmode);
			Status();
		}

		/// <summary>Reads at most count bytes into buffer; __imp_ibcntl says how many came.</summary>
		public static void Receive(int board, short address, sbyte* buffer, int count, int termination) {
			string reply = new string(' ', count);
			GPIB32Funcs.Receive(board, address, ref reply, termination);
			for (int i = 0; i < GPIB32Funcs.ibcntl; i++) {
				buffer[i] = (sbyte)reply[i];
			}
			Status();
		}

		public static void ReadStatusByte(int board, short address, short* result) {
			GPIB32Funcs.ReadStatusByte(board, address, ref *result);
			Status();
		}

		/// <summary>addrlist ends with -1; the listeners found go to resultlist, at most limit.</summary>
		public static void FindLstn(int board, short[] addrlist, short[] resultlist, int limit) {
			GPIB32Funcs.FindLstn(board, addrlist, resultlist, limit);
			Status();
		}
	}
}
