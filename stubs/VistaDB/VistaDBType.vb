' A stand-in for the VistaDB engine's column type enumeration (VistaDB.VistaDBType). The database
' files it describes are kept by SQLite (see VistaDBConnection).
Namespace VistaDB

	''' <summary>
	''' The column types of a VistaDB table. The numbers are the ones the program's upgrade steps
	''' cast (CType(6, VistaDBType) and so on). Float, NChar, SmallMoney, Timestamp and VarChar are
	''' the names a second numbering printed for those same numbers in Migration132To133 to
	''' Migration147To148, so they are aliases of NVarChar, Int, Bit, DateTime and UniqueIdentifier.
	''' </summary>
	Public Enum VistaDBType
		NVarChar = 6
		NText = 8
		Int = 10
		BigInt = 11
		Bit = 17
		DateTime = 19
		Image = 20
		UniqueIdentifier = 22

		Float = NVarChar
		NChar = Int
		SmallMoney = Bit
		Timestamp = DateTime
		VarChar = UniqueIdentifier
	End Enum

End Namespace
