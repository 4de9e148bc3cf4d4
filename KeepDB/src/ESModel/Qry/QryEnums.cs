/// <summary>The kinds of design objects a list of them is filtered by (values of CESEnum_objType).</summary>
public enum enumESObjTypes { esTmp = 1, esQry = 2, esSmQry = 3 }

/// <summary>What a list of design objects is read for (CESType_FilterObj.OpType).</summary>
public enum enumOpTypes { esAll = 0, esFiltered = 1 }
