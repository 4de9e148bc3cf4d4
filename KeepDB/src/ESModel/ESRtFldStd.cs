using System;
using System.Collections.Generic;
using CLDBCommon;
using ESSDKBase10;

/// <summary>
/// A data standard on a template field (ES_Rtf.StdId/StdType/StdName) with how the field uses it:
/// pops up by itself (AutoPopup: 1 yes, 0 no, -1 as the user's option), a drop-down list, filters,
/// several values, where the values go.
/// </summary>
public class ESRtFldStd
{
    public int StdId;
    public CESEnum_StdType StdType;
    public string StdName = "";
    public int AutoPopup = -1;
    public bool DropdownMode, StdFilter, StdMia, BarcodeMia, TreeSeparateFill, MultiSel, FilterNoMatch, CheckDescendant, SortByNode;
    public bool MergeFill, LimitExpand;
    public int DistinctFromSelf, TreeRtnType;
    public string StdFilterSpec = "", ListGrpSpec = "", ListFill = "", SeparatorChar = ",";
    public CesEnum_UseTypeOf2dBarcode UseTypeOf2dBarcode;
    public ESRtFldSign FldSign = new ESRtFldSign();
    /// <summary>The value is filled again when the form is saved (system variables, 2-D bar codes).</summary>
    public bool StdValRefresh;
    public CesEnum_AutoIdGen AutoIdGen;
    /// <summary>An auto-id: no number while its bound fields are empty; a new number when they change.</summary>
    public bool NoBindNoId, NewIdBindChg;
    public bool BarcodeContainFldName;
    /// <summary>A list's data table; the condition under which a standard chosen by condition applies; its order.</summary>
    public string DtName = "", OpCond = "";
    public int No;
    /// <summary>The fields the standard's parts fill (auto-id parts, 2-D bar code parts, ID card items).</summary>
    public List<ESRtFldStd_BindTo> BindList = new List<ESRtFldStd_BindTo>();
}

/// <summary>How a signature field is signed: on the signature pad, by hand-writing.</summary>
public class ESRtFldSign
{
    public bool UseSignPad, UseHW;
    /// <summary>The fields the signature covers, "RttId.RtfId" joined by "||".</summary>
    public string BindRtfIds = "";
}

/// <summary>The data standards of a field, by standard id.</summary>
public class ESRtFldStds : List<ESRtFldStd>
{
    public ESRtFldStd ItemById(object stdId) { return Find(s => s.StdId == Convert.ToInt32(stdId)); }
    public ESRtFldStd Item(int index) { return this[index]; }
}

namespace ESSDKBase10
{
    /// <summary>A standard that reads a picture by OCR: its kind and the parts of the result it fills (Def: "OCRType" then a part a line).</summary>
    public class ESStdOCR
    {
        public int StdId;
        public string Name = "";
        public string OCRName { get { return Name; } }
        public int OCRType;
        public List<ESOCRPart> ResultParts = new List<ESOCRPart>();
    }

    /// <summary>A part of the result: PartId its place; the invoice head's parts come first, the item lines' (from place 42 on) after.</summary>
    public class ESOCRPart
    {
        public string PartName = "";
        public int PartId;
        public ESEnum_OCRRes_PartType PartType;
    }
}

/// <summary>Where an OCR result part stands: the invoice head, or its item lines (as ESRtFldStd_BindTo.OCRPartType).</summary>
public enum ESEnum_OCRRes_PartType { Main = 0, Detail = 1 }

public class ESStdOCRRepo : ESRepoBase
{
    public void Connect(CESTypeConnState st, string otherDB, string key) { base.Connect(st, otherDB, key); }

    /// <summary>The OCR standard named name (ES_Std); null and the error when there is none.</summary>
    public ESStdOCR GetOne(string name)
    {
        try
        {
            using (IESRecordset rs = m_oDba.ExecQuery("select StdId,Def from ES_Std where Name=?", ESUserRepo.Pars("Name", ESDataTypes.ESDtString, name ?? "")))
            {
                if (rs.eof) { SetErr("数据规范不存在: " + name); return null; }
                ESStdOCR o = new ESStdOCR { StdId = rs.get_fieldsInt("StdId"), Name = name };
                string[] lines = rs.get_fieldsText("Def").Split(new[] { '\n' }, StringSplitOptions.RemoveEmptyEntries);
                if (lines.Length > 0) int.TryParse(lines[0].Trim(), out o.OCRType);
                for (int i = 1; i < lines.Length; i++) o.ResultParts.Add(new ESOCRPart { PartName = lines[i].Trim(), PartId = i - 1, PartType = i > 42 ? ESEnum_OCRRes_PartType.Detail : ESEnum_OCRRes_PartType.Main });
                return o;
            }
        }
        catch (Exception ex) { SetErr(ex); return null; }
    }
}

/// <summary>A field a picked standard item (or an OCR result part) also fills (BindRtfId 0: none).</summary>
public class ESRtFldStd_BindTo
{
    public int BindRtfId;
    /// <summary>0: a part of the invoice head; else a part of its item lines.</summary>
    public int OCRPartType;
    /// <summary>The part's name (an auto-id part, a bar code part, an ID card item) and the bound field's name.</summary>
    public string PartName = "", BindRtfName = "";
    /// <summary>An auto-id part: its kind (CESEnum_IdPartType), content and id.</summary>
    public int PartType, PartId;
    public int Type { get { return PartType; } }
    public string Content = "";
}

/// <summary>The parts of a field's standard that fields may fill, by index.</summary>
public class ESRtFldStd_BindTos : List<ESRtFldStd_BindTo>
{
    public ESRtFldStd_BindTo Item(int index) { return this[index]; }
}

/// <summary>What a field's hyperlink opens (ESRtField.FldLinks).</summary>
public class ESRtFldLinks : List<ESRtFldLink>
{
    public ESRtFldLink Item(int index) { return this[index]; }
}

/// <summary>What an OCR standard reads: a standard VAT invoice, or any other document.</summary>
public enum CESEnum_OCRType { Standard = 1, VatInvoiceOCR = Standard, General = 2 }
