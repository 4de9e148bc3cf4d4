/// <summary>A field's base type as the batch dialogs (frmRun_BatchUpdCase) read it from their grid: its CESEnum_BaseType number.</summary>
public enum CESEnum_BaseDataType { ESDate = CESEnum_BaseType.esBaseTypeDate }

/// <summary>The same for frmRun_BatchDealWi: a date column takes the date picker.</summary>
public enum CESEnum_ColType { DTime_datetime = CESEnum_BaseType.esBaseTypeDate }
