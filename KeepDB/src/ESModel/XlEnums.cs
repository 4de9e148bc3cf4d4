/// <summary>How the actors of a workflow task share it: one of them, all (each finishes alone), or a vote.</summary>
public enum CESEnum_wftaskCoManner { Single = 0, CoWoSelfFinish = 1, Vote = 2, wfTaskNotCollaborative = Single, wfTaskCollaborativeSimple = CoWoSelfFinish, wfTaskCollaborativeSequence = Vote }

/// <summary>
/// The Op codes of a rule run by hand (手动应用), the only time at which the dialogs let it show as a quick button
/// (AppMenu, 显示为快捷按钮): a write-back rule's, which changes the rows of tables (Enum_RuleOp.RuleOpApp), and a fetch
/// rule's, which changes the form's values (enumRuleOP.enumRule_Change_manualApply).
/// </summary>
public static class CesRuleOp
{
    public const string ChgDtRow = "4";
    public const string ChgValue = "0";
}

/// <summary>The kinds of rules the add-in runs on a form's cells.</summary>
public enum CasRuleType { HideRows = 1, showRows = 2, SetValue = 3, SetFormula = 4 }

/// <summary>Whether a 2D bar code field is read from a picture by itself (Auto) or only on request.</summary>
public enum CesEnum_UseTypeOf2dBarcode { Manual = 0, Auto = 1, EsUseType1 = Manual, CesEnum_UseTypeOf2dBarcode_Type1 = Manual, EsUseType2 = Auto }
