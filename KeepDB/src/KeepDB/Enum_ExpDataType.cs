namespace KeepDB
{
    /// <summary>
    /// Values are explicit; code or stored data may rely on the numbers, so keep them fixed.
    /// </summary>
    public enum Enum_ExpDataType
    {
        esDTypeNone = 0,
        dtNULL = esDTypeNone,
        esdtNone = esDTypeNone, DT_None = esDTypeNone,
        esDTypeNum = 1,
        esDTypeString = 2,
        etString = esDTypeString,
        eTokenString = esDTypeString,
        ES_STRING = esDTypeString, ED_Char = esDTypeString, EDT_Char = esDTypeString, DT_String = esDTypeString, Text = esDTypeString,
        eddString = esDTypeString,
        AL_STRING = esDTypeString,
        esDTypeDate = 3,
        esDTypeLogic = 4,
        ftBool = esDTypeLogic,
        EDT__Logic = esDTypeLogic,
        esDTypeVar = 5,
        enumDTCustom = esDTypeVar,
        esDTypePic = 6,
        esDTypeLink = 7,
        esDTypeNText = 8,
        esDTypeComplex = 9,
        esDTypeComplex_Char = 10,
        esDTypeFpTmp = 11,
        esDTypeBoolean = 12,
        esExt_Boolean = esDTypeBoolean,
        csBoolean = esDTypeBoolean,
        /// <summary>A condition that picks records (a notice's filter).</summary>
        EsDT_Collection = 13,
        // the table designer's names: a yes/no condition, a value of any type (a computed field)
        ciData_YesNo = esDTypeLogic, edtL = esDTypeVar, edtUnknow = esDTypeNone,
    }
}
