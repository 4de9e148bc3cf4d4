/*
 * Access-right codes numbered 3 to 13; Create, Update and ChgAcl share eAciC's, eAciU's and
 * eAciUnlock's values.
 */
namespace KeepDB
{
	public enum Enum_TmpAcl
	{
		eAciC = 3,
		eAciU = 4,
		eAciD = 5,
		eAciR = 6,
		eAciPrt = 7,
		eAciSaveLocal = 8,
		eAciExport = 9,
		eAciW = 10,
		eAciOper = 11,
		eAciDgn = 12,
        eAciUnlock = 13,
        // the add-in's names
        Create = eAciC, Update = eAciU, ChgAcl = eAciUnlock
    }
}
