#pragma warning disable 1591

namespace ClientForms {
    internal sealed partial class MyForms {
        internal sealed partial class FormInstances {
            public FenvaVex.frmPub_SelectDept frmPub_SelectDept {
                [System.Diagnostics.DebuggerNonUserCode()]
                get {
                    this.m_frmPub_SelectDept = Create__Instance__<FenvaVex.frmPub_SelectDept>(this.m_frmPub_SelectDept);
                    return this.m_frmPub_SelectDept;
                }
                [System.Diagnostics.DebuggerNonUserCode()]
                set {
                    if ((value == this.m_frmPub_SelectDept)) {
                        return;
                    }
                    if ((value != null)) {
                        throw new System.ArgumentException(ResourceStringsModule.ResourceStrings.GetString(11174));
                    }
                    Dispose__Instance__<FenvaVex.frmPub_SelectDept>(ref this.m_frmPub_SelectDept);
                }
            }
            
            public FenvaVex.frmPub_SelectRole frmPub_SelectRole {
                [System.Diagnostics.DebuggerNonUserCode()]
                get {
                    this.m_frmPub_SelectRole = Create__Instance__<FenvaVex.frmPub_SelectRole>(this.m_frmPub_SelectRole);
                    return this.m_frmPub_SelectRole;
                }
                [System.Diagnostics.DebuggerNonUserCode()]
                set {
                    if ((value == this.m_frmPub_SelectRole)) {
                        return;
                    }
                    if ((value != null)) {
                        throw new System.ArgumentException(ResourceStringsModule.ResourceStrings.GetString(11248));
                    }
                    Dispose__Instance__<FenvaVex.frmPub_SelectRole>(ref this.m_frmPub_SelectRole);
                }
            }
            
            public FenvaVex.frmPub_SelectRts frmPub_SelectRts {
                [System.Diagnostics.DebuggerNonUserCode()]
                get {
                    this.m_frmPub_SelectRts = Create__Instance__<FenvaVex.frmPub_SelectRts>(this.m_frmPub_SelectRts);
                    return this.m_frmPub_SelectRts;
                }
                [System.Diagnostics.DebuggerNonUserCode()]
                set {
                    if ((value == this.m_frmPub_SelectRts)) {
                        return;
                    }
                    if ((value != null)) {
                        throw new System.ArgumentException(ResourceStringsModule.ResourceStrings.GetString(11322));
                    }
                    Dispose__Instance__<FenvaVex.frmPub_SelectRts>(ref this.m_frmPub_SelectRts);
                }
            }
            
            public FenvaVex.frmPub_SelectTmpClass frmPub_SelectTmpClass {
                [System.Diagnostics.DebuggerNonUserCode()]
                get {
                    this.m_frmPub_SelectTmpClass = Create__Instance__<FenvaVex.frmPub_SelectTmpClass>(this.m_frmPub_SelectTmpClass);
                    return this.m_frmPub_SelectTmpClass;
                }
                [System.Diagnostics.DebuggerNonUserCode()]
                set {
                    if ((value == this.m_frmPub_SelectTmpClass)) {
                        return;
                    }
                    if ((value != null)) {
                        throw new System.ArgumentException(ResourceStringsModule.ResourceStrings.GetString(11396));
                    }
                    Dispose__Instance__<FenvaVex.frmPub_SelectTmpClass>(ref this.m_frmPub_SelectTmpClass);
                }
            }
            
            public FenvaVex.frmPub_SelectTree frmPub_SelectTree {
                [System.Diagnostics.DebuggerNonUserCode()]
                get {
                    this.m_frmPub_SelectTree = Create__Instance__<FenvaVex.frmPub_SelectTree>(this.m_frmPub_SelectTree);
                    return this.m_frmPub_SelectTree;
                }
                [System.Diagnostics.DebuggerNonUserCode()]
                set {
                    if ((value == this.m_frmPub_SelectTree)) {
                        return;
                    }
                    if ((value != null)) {
                        throw new System.ArgumentException(ResourceStringsModule.ResourceStrings.GetString(11470));
                    }
                    Dispose__Instance__<FenvaVex.frmPub_SelectTree>(ref this.m_frmPub_SelectTree);
                }
            }
            
            public FenvaVex.frmPub_SelectUser frmPub_SelectUser {
                [System.Diagnostics.DebuggerNonUserCode()]
                get {
                    this.m_frmPub_SelectUser = Create__Instance__<FenvaVex.frmPub_SelectUser>(this.m_frmPub_SelectUser);
                    return this.m_frmPub_SelectUser;
                }
                [System.Diagnostics.DebuggerNonUserCode()]
                set {
                    if ((value == this.m_frmPub_SelectUser)) {
                        return;
                    }
                    if ((value != null)) {
                        throw new System.ArgumentException(ResourceStringsModule.ResourceStrings.GetString(11544));
                    }
                    Dispose__Instance__<FenvaVex.frmPub_SelectUser>(ref this.m_frmPub_SelectUser);
                }
            }
            
            public FenvaVex.frmPub_SelTmp frmPub_SelTmp {
                [System.Diagnostics.DebuggerNonUserCode()]
                get {
                    this.m_frmPub_SelTmp = Create__Instance__<FenvaVex.frmPub_SelTmp>(this.m_frmPub_SelTmp);
                    return this.m_frmPub_SelTmp;
                }
                [System.Diagnostics.DebuggerNonUserCode()]
                set {
                    if ((value == this.m_frmPub_SelTmp)) {
                        return;
                    }
                    if ((value != null)) {
                        throw new System.ArgumentException(ResourceStringsModule.ResourceStrings.GetString(11618));
                    }
                    Dispose__Instance__<FenvaVex.frmPub_SelTmp>(ref this.m_frmPub_SelTmp);
                }
            }
            
            public SendMessageForm frmPub_SendMsg {
                [System.Diagnostics.DebuggerNonUserCode()]
                get {
                    this.m_frmPub_SendMsg = Create__Instance__<SendMessageForm>(this.m_frmPub_SendMsg);
                    return this.m_frmPub_SendMsg;
                }
                [System.Diagnostics.DebuggerNonUserCode()]
                set {
                    if ((value == this.m_frmPub_SendMsg)) {
                        return;
                    }
                    if ((value != null)) {
                        throw new System.ArgumentException(ResourceStringsModule.ResourceStrings.GetString(11692));
                    }
                    Dispose__Instance__<SendMessageForm>(ref this.m_frmPub_SendMsg);
                }
            }
            
            public FenvaVex.frmPub_SmsFilter frmPub_SmsFilter {
                [System.Diagnostics.DebuggerNonUserCode()]
                get {
                    this.m_frmPub_SmsFilter = Create__Instance__<FenvaVex.frmPub_SmsFilter>(this.m_frmPub_SmsFilter);
                    return this.m_frmPub_SmsFilter;
                }
                [System.Diagnostics.DebuggerNonUserCode()]
                set {
                    if ((value == this.m_frmPub_SmsFilter)) {
                        return;
                    }
                    if ((value != null)) {
                        throw new System.ArgumentException(ResourceStringsModule.ResourceStrings.GetString(11766));
                    }
                    Dispose__Instance__<FenvaVex.frmPub_SmsFilter>(ref this.m_frmPub_SmsFilter);
                }
            }
            
            public FenvaVex.frmPub_wizard frmPub_wizard {
                [System.Diagnostics.DebuggerNonUserCode()]
                get {
                    this.m_frmPub_wizard = Create__Instance__<FenvaVex.frmPub_wizard>(this.m_frmPub_wizard);
                    return this.m_frmPub_wizard;
                }
                [System.Diagnostics.DebuggerNonUserCode()]
                set {
                    if ((value == this.m_frmPub_wizard)) {
                        return;
                    }
                    if ((value != null)) {
                        throw new System.ArgumentException(ResourceStringsModule.ResourceStrings.GetString(11840));
                    }
                    Dispose__Instance__<FenvaVex.frmPub_wizard>(ref this.m_frmPub_wizard);
                }
            }
            
            public FenvaVex.frmPubInput frmPubInput {
                [System.Diagnostics.DebuggerNonUserCode()]
                get {
                    this.m_frmPubInput = Create__Instance__<FenvaVex.frmPubInput>(this.m_frmPubInput);
                    return this.m_frmPubInput;
                }
                [System.Diagnostics.DebuggerNonUserCode()]
                set {
                    if ((value == this.m_frmPubInput)) {
                        return;
                    }
                    if ((value != null)) {
                        throw new System.ArgumentException(ResourceStringsModule.ResourceStrings.GetString(11914));
                    }
                    Dispose__Instance__<FenvaVex.frmPubInput>(ref this.m_frmPubInput);
                }
            }
            
            public AutoFillForm frmRun_AutoFill {
                [System.Diagnostics.DebuggerNonUserCode()]
                get {
                    this.m_frmRun_AutoFill = Create__Instance__<AutoFillForm>(this.m_frmRun_AutoFill);
                    return this.m_frmRun_AutoFill;
                }
                [System.Diagnostics.DebuggerNonUserCode()]
                set {
                    if ((value == this.m_frmRun_AutoFill)) {
                        return;
                    }
                    if ((value != null)) {
                        throw new System.ArgumentException(ResourceStringsModule.ResourceStrings.GetString(11988));
                    }
                    Dispose__Instance__<AutoFillForm>(ref this.m_frmRun_AutoFill);
                }
            }
            
            public AutoTasksForm frmRun_AutoTasks {
                [System.Diagnostics.DebuggerNonUserCode()]
                get {
                    this.m_frmRun_AutoTasks = Create__Instance__<AutoTasksForm>(this.m_frmRun_AutoTasks);
                    return this.m_frmRun_AutoTasks;
                }
                [System.Diagnostics.DebuggerNonUserCode()]
                set {
                    if ((value == this.m_frmRun_AutoTasks)) {
                        return;
                    }
                    if ((value != null)) {
                        throw new System.ArgumentException(ResourceStringsModule.ResourceStrings.GetString(12062));
                    }
                    Dispose__Instance__<AutoTasksForm>(ref this.m_frmRun_AutoTasks);
                }
            }
            
            public BatchDealForm frmRun_BatchDealWi {
                [System.Diagnostics.DebuggerNonUserCode()]
                get {
                    this.m_frmRun_BatchDealWi = Create__Instance__<BatchDealForm>(this.m_frmRun_BatchDealWi);
                    return this.m_frmRun_BatchDealWi;
                }
                [System.Diagnostics.DebuggerNonUserCode()]
                set {
                    if ((value == this.m_frmRun_BatchDealWi)) {
                        return;
                    }
                    if ((value != null)) {
                        throw new System.ArgumentException(ResourceStringsModule.ResourceStrings.GetString(12136));
                    }
                    Dispose__Instance__<BatchDealForm>(ref this.m_frmRun_BatchDealWi);
                }
            }
            
            public CaseSaveForm frmRun_CaseSave {
                [System.Diagnostics.DebuggerNonUserCode()]
                get {
                    this.m_frmRun_CaseSave = Create__Instance__<CaseSaveForm>(this.m_frmRun_CaseSave);
                    return this.m_frmRun_CaseSave;
                }
                [System.Diagnostics.DebuggerNonUserCode()]
                set {
                    if ((value == this.m_frmRun_CaseSave)) {
                        return;
                    }
                    if ((value != null)) {
                        throw new System.ArgumentException(ResourceStringsModule.ResourceStrings.GetString(12210));
                    }
                    Dispose__Instance__<CaseSaveForm>(ref this.m_frmRun_CaseSave);
                }
            }
            
            public DataPrintForm frmRun_DataPrint {
                [System.Diagnostics.DebuggerNonUserCode()]
                get {
                    this.m_frmRun_DataPrint = Create__Instance__<DataPrintForm>(this.m_frmRun_DataPrint);
                    return this.m_frmRun_DataPrint;
                }
                [System.Diagnostics.DebuggerNonUserCode()]
                set {
                    if ((value == this.m_frmRun_DataPrint)) {
                        return;
                    }
                    if ((value != null)) {
                        throw new System.ArgumentException(ResourceStringsModule.ResourceStrings.GetString(12284));
                    }
                    Dispose__Instance__<DataPrintForm>(ref this.m_frmRun_DataPrint);
                }
            }
            
            public DateForm frmRun_Date {
                [System.Diagnostics.DebuggerNonUserCode()]
                get {
                    this.m_frmRun_Date = Create__Instance__<DateForm>(this.m_frmRun_Date);
                    return this.m_frmRun_Date;
                }
                [System.Diagnostics.DebuggerNonUserCode()]
                set {
                    if ((value == this.m_frmRun_Date)) {
                        return;
                    }
                    if ((value != null)) {
                        throw new System.ArgumentException(ResourceStringsModule.ResourceStrings.GetString(12358));
                    }
                    Dispose__Instance__<DateForm>(ref this.m_frmRun_Date);
                }
            }
            
            public FenvaVex.frmRun_InitLinkPic frmRun_InitLinkPic {
                [System.Diagnostics.DebuggerNonUserCode()]
                get {
                    this.m_frmRun_InitLinkPic = Create__Instance__<FenvaVex.frmRun_InitLinkPic>(this.m_frmRun_InitLinkPic);
                    return this.m_frmRun_InitLinkPic;
                }
                [System.Diagnostics.DebuggerNonUserCode()]
                set {
                    if ((value == this.m_frmRun_InitLinkPic)) {
                        return;
                    }
                    if ((value != null)) {
                        throw new System.ArgumentException(ResourceStringsModule.ResourceStrings.GetString(12432));
                    }
                    Dispose__Instance__<FenvaVex.frmRun_InitLinkPic>(ref this.m_frmRun_InitLinkPic);
                }
            }
            
            public FenvaVex.frmRun_InitLinkPicSelCol frmRun_InitLinkPicSelCol {
                [System.Diagnostics.DebuggerNonUserCode()]
                get {
                    this.m_frmRun_InitLinkPicSelCol = Create__Instance__<FenvaVex.frmRun_InitLinkPicSelCol>(this.m_frmRun_InitLinkPicSelCol);
                    return this.m_frmRun_InitLinkPicSelCol;
                }
                [System.Diagnostics.DebuggerNonUserCode()]
                set {
                    if ((value == this.m_frmRun_InitLinkPicSelCol)) {
                        return;
                    }
                    if ((value != null)) {
                        throw new System.ArgumentException(ResourceStringsModule.ResourceStrings.GetString(12506));
                    }
                    Dispose__Instance__<FenvaVex.frmRun_InitLinkPicSelCol>(ref this.m_frmRun_InitLinkPicSelCol);
                }
            }
            
            public PopListForm frmRun_PopList {
                [System.Diagnostics.DebuggerNonUserCode()]
                get {
                    this.m_frmRun_PopList = Create__Instance__<PopListForm>(this.m_frmRun_PopList);
                    return this.m_frmRun_PopList;
                }
                [System.Diagnostics.DebuggerNonUserCode()]
                set {
                    if ((value == this.m_frmRun_PopList)) {
                        return;
                    }
                    if ((value != null)) {
                        throw new System.ArgumentException(ResourceStringsModule.ResourceStrings.GetString(12580));
                    }
                    Dispose__Instance__<PopListForm>(ref this.m_frmRun_PopList);
                }
            }
            
            public PopTreeForm frmRun_PopTree {
                [System.Diagnostics.DebuggerNonUserCode()]
                get {
                    this.m_frmRun_PopTree = Create__Instance__<PopTreeForm>(this.m_frmRun_PopTree);
                    return this.m_frmRun_PopTree;
                }
                [System.Diagnostics.DebuggerNonUserCode()]
                set {
                    if ((value == this.m_frmRun_PopTree)) {
                        return;
                    }
                    if ((value != null)) {
                        throw new System.ArgumentException(ResourceStringsModule.ResourceStrings.GetString(12654));
                    }
                    Dispose__Instance__<PopTreeForm>(ref this.m_frmRun_PopTree);
                }
            }
            
            public FenvaVex.frmRun_PrePrint frmRun_PrePrint {
                [System.Diagnostics.DebuggerNonUserCode()]
                get {
                    this.m_frmRun_PrePrint = Create__Instance__<FenvaVex.frmRun_PrePrint>(this.m_frmRun_PrePrint);
                    return this.m_frmRun_PrePrint;
                }
                [System.Diagnostics.DebuggerNonUserCode()]
                set {
                    if ((value == this.m_frmRun_PrePrint)) {
                        return;
                    }
                    if ((value != null)) {
                        throw new System.ArgumentException(ResourceStringsModule.ResourceStrings.GetString(12728));
                    }
                    Dispose__Instance__<FenvaVex.frmRun_PrePrint>(ref this.m_frmRun_PrePrint);
                }
            }
            
            public RuleInputForm frmRun_RuleInput {
                [System.Diagnostics.DebuggerNonUserCode()]
                get {
                    this.m_frmRun_RuleInput = Create__Instance__<RuleInputForm>(this.m_frmRun_RuleInput);
                    return this.m_frmRun_RuleInput;
                }
                [System.Diagnostics.DebuggerNonUserCode()]
                set {
                    if ((value == this.m_frmRun_RuleInput)) {
                        return;
                    }
                    if ((value != null)) {
                        throw new System.ArgumentException(ResourceStringsModule.ResourceStrings.GetString(12802));
                    }
                    Dispose__Instance__<RuleInputForm>(ref this.m_frmRun_RuleInput);
                }
            }
            
            public RuleSelForm frmRun_RuleSel {
                [System.Diagnostics.DebuggerNonUserCode()]
                get {
                    this.m_frmRun_RuleSel = Create__Instance__<RuleSelForm>(this.m_frmRun_RuleSel);
                    return this.m_frmRun_RuleSel;
                }
                [System.Diagnostics.DebuggerNonUserCode()]
                set {
                    if ((value == this.m_frmRun_RuleSel)) {
                        return;
                    }
                    if ((value != null)) {
                        throw new System.ArgumentException(ResourceStringsModule.ResourceStrings.GetString(12876));
                    }
                    Dispose__Instance__<RuleSelForm>(ref this.m_frmRun_RuleSel);
                }
            }
            
            public SelectColumnForm frmRun_SelectColumn {
                [System.Diagnostics.DebuggerNonUserCode()]
                get {
                    this.m_frmRun_SelectColumn = Create__Instance__<SelectColumnForm>(this.m_frmRun_SelectColumn);
                    return this.m_frmRun_SelectColumn;
                }
                [System.Diagnostics.DebuggerNonUserCode()]
                set {
                    if ((value == this.m_frmRun_SelectColumn)) {
                        return;
                    }
                    if ((value != null)) {
                        throw new System.ArgumentException(ResourceStringsModule.ResourceStrings.GetString(12950));
                    }
                    Dispose__Instance__<SelectColumnForm>(ref this.m_frmRun_SelectColumn);
                }
            }
            
            public SelectNextUserForm frmRun_SelectNextUser {
                [System.Diagnostics.DebuggerNonUserCode()]
                get {
                    this.m_frmRun_SelectNextUser = Create__Instance__<SelectNextUserForm>(this.m_frmRun_SelectNextUser);
                    return this.m_frmRun_SelectNextUser;
                }
                [System.Diagnostics.DebuggerNonUserCode()]
                set {
                    if ((value == this.m_frmRun_SelectNextUser)) {
                        return;
                    }
                    if ((value != null)) {
                        throw new System.ArgumentException(ResourceStringsModule.ResourceStrings.GetString(13024));
                    }
                    Dispose__Instance__<SelectNextUserForm>(ref this.m_frmRun_SelectNextUser);
                }
            }
            
            public FenvaVex.frmRun_SelectTmp frmRun_SelectTmp {
                [System.Diagnostics.DebuggerNonUserCode()]
                get {
                    this.m_frmRun_SelectTmp = Create__Instance__<FenvaVex.frmRun_SelectTmp>(this.m_frmRun_SelectTmp);
                    return this.m_frmRun_SelectTmp;
                }
                [System.Diagnostics.DebuggerNonUserCode()]
                set {
                    if ((value == this.m_frmRun_SelectTmp)) {
                        return;
                    }
                    if ((value != null)) {
                        throw new System.ArgumentException(ResourceStringsModule.ResourceStrings.GetString(13098));
                    }
                    Dispose__Instance__<FenvaVex.frmRun_SelectTmp>(ref this.m_frmRun_SelectTmp);
                }
            }
            
            public FenvaVex.frmSys_ds SysDsForm {
                [System.Diagnostics.DebuggerNonUserCode()]
                get {
                    this.m_SysDsForm = Create__Instance__<FenvaVex.frmSys_ds>(this.m_SysDsForm);
                    return this.m_SysDsForm;
                }
                [System.Diagnostics.DebuggerNonUserCode()]
                set {
                    if ((value == this.m_SysDsForm)) {
                        return;
                    }
                    if ((value != null)) {
                        throw new System.ArgumentException(ResourceStringsModule.ResourceStrings.GetString(13172));
                    }
                    Dispose__Instance__<FenvaVex.frmSys_ds>(ref this.m_SysDsForm);
                }
            }
        }
    }
}
#pragma warning restore 1591
