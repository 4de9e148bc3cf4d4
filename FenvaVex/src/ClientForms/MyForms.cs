#pragma warning disable
namespace ClientForms
{
    internal sealed partial class MyForms
    {
        internal sealed partial class FormInstances
        {
            /// <summary>
            /// Shared frmAdm_SysOption instance. The getter yields it, and the setter can only
            /// release it, never swap in a different object.
            /// </summary>
            public global::FenvaVex.frmAdm_SysOption frmAdm_SysOption
            {
                // NoInlining keeps this accessor its own frame at run time, and
                // DebuggerNonUserCode tells the debugger to treat it as non-user code. Every
                // accessor and both Get methods in this class carry the same pair.
                [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
                get
                {
                    // The field is handed to Create__Instance__ and overwritten with the result on
                    // every read. If the helper returns an object other than the one it was given,
                    // the field and the returned value still match.
                    m_frmAdm_SysOption = Create__Instance__<global::FenvaVex.frmAdm_SysOption>(m_frmAdm_SysOption);
                    // Returns the field just written rather than a separate local, so the caller
                    // gets exactly what the field now holds.
                    return m_frmAdm_SysOption;
                }
                // Only two assignments get past this setter without an exception: the instance
                // already held, or null to release it.
                [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
                set
                {
                    // Casting both sides to object forces a reference comparison, so an overloaded
                    // equality operator on the form type cannot change the outcome. Assigning the
                    // held instance back, or null while the field is already null, returns here
                    // and disposes nothing.
                    if ((object)value == (object)m_frmAdm_SysOption)
                    {
                        return;
                    }
                    if (value != null)
                    {
                        // Any other non-null object is refused. For example, with form A held,
                        // assigning a newly built B throws here and leaves A in the field. The
                        // numeric argument picks the message text from ResourceStrings.
                        throw new global::System.ArgumentException(ResourceStringsModule.ResourceStrings.GetString(2812));
                    }
                    // Reached only when value is null and the field is not. Passing the field by
                    // ref lets Dispose__Instance__ rewrite the field itself, since this setter
                    // never writes to it directly.
                    Dispose__Instance__<global::FenvaVex.frmAdm_SysOption>(ref m_frmAdm_SysOption);
                }
            }
            /// <summary>
            /// Same get-or-create and release-only contract as frmAdm_SysOption, with its own
            /// backing field, so releasing one form leaves the other untouched.
            /// </summary>
            public global::FenvaVex.frmAdm_User frmAdm_User
            {
                [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
                get
                {
                    // On a second read the reference stored by the first read goes back into
                    // Create__Instance__, which is how consecutive reads can share one instance.
                    m_frmAdm_User = Create__Instance__<global::FenvaVex.frmAdm_User>(m_frmAdm_User);
                    return m_frmAdm_User;
                }
                [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
                set
                {
                    // Example: with m_frmAdm_User null, assigning null matches here (null equals
                    // null) and returns, so Dispose__Instance__ is not called for an empty field.
                    if ((object)value == (object)m_frmAdm_User)
                    {
                        return;
                    }
                    if (value != null)
                    {
                        // Assigning any user form other than the held one lands here, even if it
                        // is of the same type.
                        throw new global::System.ArgumentException(ResourceStringsModule.ResourceStrings.GetString(2886));
                    }
                    // The release path for this form. The field changes only through what
                    // Dispose__Instance__ does with the ref argument.
                    Dispose__Instance__<global::FenvaVex.frmAdm_User>(ref m_frmAdm_User);
                }
            }
            /// <summary>
            /// Typed on a dialog class outside the FenvaVex namespace, but the accessors work the
            /// same way as the FenvaVex forms above.
            /// </summary>
            public global::ChangePasswordDialog ChangePasswordForm
            {
                [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
                get
                {
                    // Reads m_ChangePasswordForm, runs it through Create__Instance__, and keeps
                    // the returned reference for the next read.
                    m_ChangePasswordForm = Create__Instance__<global::ChangePasswordDialog>(m_ChangePasswordForm);
                    return m_ChangePasswordForm;
                }
                [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
                set
                {
                    // Reference equality only. A different ChangePasswordDialog that merely looks
                    // equal is still treated as a foreign object and falls through to the check
                    // below.
                    if ((object)value == (object)m_ChangePasswordForm)
                    {
                        return;
                    }
                    if (value != null)
                    {
                        // A caller cannot install its own ChangePasswordDialog here. Building one
                        // and assigning it throws instead of replacing the shared instance.
                        throw new global::System.ArgumentException(ResourceStringsModule.ResourceStrings.GetString(2960));
                    }
                    // Null assigned while a dialog is held: the field goes by ref to the release
                    // helper.
                    Dispose__Instance__<global::ChangePasswordDialog>(ref m_ChangePasswordForm);
                }
            }
            /// <summary>
            /// The property name differs from the ConnectDomainDialog type it returns, and
            /// m_frmConnDomain follows the property name.
            /// </summary>
            public global::ConnectDomainDialog frmConnDomain
            {
                [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
                get
                {
                    // Each read refreshes m_frmConnDomain from Create__Instance__ before returning
                    // it.
                    m_frmConnDomain = Create__Instance__<global::ConnectDomainDialog>(m_frmConnDomain);
                    return m_frmConnDomain;
                }
                [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
                set
                {
                    // Repeating frmConnDomain = frmConnDomain is harmless, because the getter
                    // hands back the stored reference and this check then returns early.
                    if ((object)value == (object)m_frmConnDomain)
                    {
                        return;
                    }
                    if (value != null)
                    {
                        // Reached for any non-null ConnectDomainDialog other than the one in
                        // m_frmConnDomain.
                        throw new global::System.ArgumentException(ResourceStringsModule.ResourceStrings.GetString(3034));
                    }
                    // Only null reaches this release call, and the helper receives the field
                    // itself rather than a copy of it.
                    Dispose__Instance__<global::ConnectDomainDialog>(ref m_frmConnDomain);
                }
            }
            /// <summary>
            /// Shared frmDat_ComSearch instance with the same read-to-obtain, null-to-release
            /// behaviour.
            /// </summary>
            public global::FenvaVex.frmDat_ComSearch frmDat_ComSearch
            {
                [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
                get
                {
                    // The returned reference is stored before being returned, so the next read
                    // passes this same object back into the helper.
                    m_frmDat_ComSearch = Create__Instance__<global::FenvaVex.frmDat_ComSearch>(m_frmDat_ComSearch);
                    return m_frmDat_ComSearch;
                }
                [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
                set
                {
                    // The early return keeps a self-assignment from disposing the form the caller
                    // is still using.
                    if ((object)value == (object)m_frmDat_ComSearch)
                    {
                        return;
                    }
                    if (value != null)
                    {
                        // Non-null and not the held instance, so it is rejected rather than
                        // stored.
                        throw new global::System.ArgumentException(ResourceStringsModule.ResourceStrings.GetString(3108));
                    }
                    // Hands the field by ref to Dispose__Instance__ for release.
                    Dispose__Instance__<global::FenvaVex.frmDat_ComSearch>(ref m_frmDat_ComSearch);
                }
            }
            /// <summary>
            /// Shared frmDat_DataFilter instance. Its field is independent of the search and
            /// save-filter forms around it.
            /// </summary>
            public global::FenvaVex.frmDat_DataFilter frmDat_DataFilter
            {
                [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
                get
                {
                    // Read path: the field goes through Create__Instance__ and the result replaces
                    // it.
                    m_frmDat_DataFilter = Create__Instance__<global::FenvaVex.frmDat_DataFilter>(m_frmDat_DataFilter);
                    return m_frmDat_DataFilter;
                }
                [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
                set
                {
                    // Example: after x = frmDat_DataFilter, assigning x back matches by reference
                    // and returns with nothing changed.
                    if ((object)value == (object)m_frmDat_DataFilter)
                    {
                        return;
                    }
                    if (value != null)
                    {
                        // Assigning a second frmDat_DataFilter built elsewhere ends here with an
                        // ArgumentException.
                        throw new global::System.ArgumentException(ResourceStringsModule.ResourceStrings.GetString(3182));
                    }
                    // Null assignment releases through the shared helper, with the field passed by
                    // ref.
                    Dispose__Instance__<global::FenvaVex.frmDat_DataFilter>(ref m_frmDat_DataFilter);
                }
            }
            /// <summary>
            /// A plain method instead of a property. It carries SpecialName in metadata, the flag
            /// accessor methods normally have, and no setter appears with it, so the
            /// null-to-release route the properties offer does not exist for this member.
            /// </summary>
            [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
            [global::System.Runtime.CompilerServices.SpecialName]
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public global::FenvaVex.frmDat_ManageFilters GetManageFiltersForm()
            {
                // Same fetch-and-store step as the property getters, applied to
                // m_ManageFiltersForm.
                m_ManageFiltersForm = Create__Instance__<global::FenvaVex.frmDat_ManageFilters>(m_ManageFiltersForm);
                // Returns the stored reference, so consecutive calls hand Create__Instance__ the
                // previous result.
                return m_ManageFiltersForm;
            }
            /// <summary>
            /// Shared frmDat_SaveFilter instance, obtained on read and released only by assigning
            /// null.
            /// </summary>
            public global::FenvaVex.frmDat_SaveFilter frmDat_SaveFilter
            {
                [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
                get
                {
                    // Updates m_frmDat_SaveFilter with the helper's result on each read.
                    m_frmDat_SaveFilter = Create__Instance__<global::FenvaVex.frmDat_SaveFilter>(m_frmDat_SaveFilter);
                    return m_frmDat_SaveFilter;
                }
                [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
                set
                {
                    // Same-reference assignments, including null over null, stop here without
                    // touching the field.
                    if ((object)value == (object)m_frmDat_SaveFilter)
                    {
                        return;
                    }
                    if (value != null)
                    {
                        // A foreign frmDat_SaveFilter object is refused, and the held one stays in
                        // place.
                        throw new global::System.ArgumentException(ResourceStringsModule.ResourceStrings.GetString(3330));
                    }
                    // Release through Dispose__Instance__, which receives the field itself.
                    Dispose__Instance__<global::FenvaVex.frmDat_SaveFilter>(ref m_frmDat_SaveFilter);
                }
            }
            /// <summary>
            /// Second getter-only method, also flagged SpecialName, returning the field-select
            /// form. It has no setter to release its instance.
            /// </summary>
            [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
            [global::System.Runtime.CompilerServices.SpecialName]
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public global::FenvaVex.frmDat_SelectFlds GetDataSelectFldsForm()
            {
                // Passes m_DataSelectFldsForm through Create__Instance__ and stores the result
                // before returning it.
                m_DataSelectFldsForm = Create__Instance__<global::FenvaVex.frmDat_SelectFlds>(m_DataSelectFldsForm);
                return m_DataSelectFldsForm;
            }
            /// <summary>
            /// Shared frmDgn_Agent instance, the first of the frmDgn_ forms, all of which follow
            /// the same property pattern.
            /// </summary>
            public global::FenvaVex.frmDgn_Agent frmDgn_Agent
            {
                [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
                get
                {
                    // The read goes through the helper every time, not only when the field is
                    // empty, so the helper decides whether the stored form can be returned as is.
                    m_frmDgn_Agent = Create__Instance__<global::FenvaVex.frmDgn_Agent>(m_frmDgn_Agent);
                    return m_frmDgn_Agent;
                }
                [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
                set
                {
                    // Returns early for self-assignment or null over an empty field.
                    if ((object)value == (object)m_frmDgn_Agent)
                    {
                        return;
                    }
                    if (value != null)
                    {
                        // Any non-null frmDgn_Agent other than the held one is refused.
                        throw new global::System.ArgumentException(ResourceStringsModule.ResourceStrings.GetString(3478));
                    }
                    // Null over a held agent form releases it through the helper.
                    Dispose__Instance__<global::FenvaVex.frmDgn_Agent>(ref m_frmDgn_Agent);
                }
            }
            /// <summary>
            /// Shared frmDgn_Banner instance.
            /// </summary>
            public global::FenvaVex.frmDgn_Banner frmDgn_Banner
            {
                [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
                get
                {
                    // The field is rewritten from the helper's result before the value is
                    // returned.
                    m_frmDgn_Banner = Create__Instance__<global::FenvaVex.frmDgn_Banner>(m_frmDgn_Banner);
                    return m_frmDgn_Banner;
                }
                [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
                set
                {
                    // A reference check, so the held banner reassigned to itself is a no-op.
                    if ((object)value == (object)m_frmDgn_Banner)
                    {
                        return;
                    }
                    if (value != null)
                    {
                        // Refuses a banner form that is not the held one.
                        throw new global::System.ArgumentException(ResourceStringsModule.ResourceStrings.GetString(3552));
                    }
                    // Releases the held banner form by passing its field by ref.
                    Dispose__Instance__<global::FenvaVex.frmDgn_Banner>(ref m_frmDgn_Banner);
                }
            }
            /// <summary>
            /// Shared frmDgn_ClassOrder instance with its own field.
            /// </summary>
            public global::FenvaVex.frmDgn_ClassOrder frmDgn_ClassOrder
            {
                [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
                get
                {
                    // Read path: helper in, field updated, same reference out.
                    m_frmDgn_ClassOrder = Create__Instance__<global::FenvaVex.frmDgn_ClassOrder>(m_frmDgn_ClassOrder);
                    return m_frmDgn_ClassOrder;
                }
                [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
                set
                {
                    // Example: with m_frmDgn_ClassOrder null and value null, the references match
                    // and the setter exits before any release call.
                    if ((object)value == (object)m_frmDgn_ClassOrder)
                    {
                        return;
                    }
                    if (value != null)
                    {
                        // Rejects a non-null object that is not the held form.
                        throw new global::System.ArgumentException(ResourceStringsModule.ResourceStrings.GetString(3626));
                    }
                    // Releases the held class-order form.
                    Dispose__Instance__<global::FenvaVex.frmDgn_ClassOrder>(ref m_frmDgn_ClassOrder);
                }
            }
            /// <summary>
            /// Shared frmDgn_Exp instance. It is separate from the DateStyle and Input variants
            /// below, so releasing one does not affect the others.
            /// </summary>
            public global::FenvaVex.frmDgn_Exp frmDgn_Exp
            {
                [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
                get
                {
                    // Each read sends m_frmDgn_Exp through Create__Instance__ and keeps the
                    // result.
                    m_frmDgn_Exp = Create__Instance__<global::FenvaVex.frmDgn_Exp>(m_frmDgn_Exp);
                    return m_frmDgn_Exp;
                }
                [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
                set
                {
                    // Self-assignment or null over null stops here.
                    if ((object)value == (object)m_frmDgn_Exp)
                    {
                        return;
                    }
                    if (value != null)
                    {
                        // A different frmDgn_Exp object cannot replace the held one.
                        throw new global::System.ArgumentException(ResourceStringsModule.ResourceStrings.GetString(3700));
                    }
                    // Null over a held form releases it.
                    Dispose__Instance__<global::FenvaVex.frmDgn_Exp>(ref m_frmDgn_Exp);
                }
            }
            /// <summary>
            /// Shared frmDgn_Exp_DateStyle instance, backed by its own field.
            /// </summary>
            public global::FenvaVex.frmDgn_Exp_DateStyle frmDgn_Exp_DateStyle
            {
                [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
                get
                {
                    // Obtains the instance through the helper and stores it for later reads.
                    m_frmDgn_Exp_DateStyle = Create__Instance__<global::FenvaVex.frmDgn_Exp_DateStyle>(m_frmDgn_Exp_DateStyle);
                    return m_frmDgn_Exp_DateStyle;
                }
                [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
                set
                {
                    // The held instance or a repeated null passes through with no effect.
                    if ((object)value == (object)m_frmDgn_Exp_DateStyle)
                    {
                        return;
                    }
                    if (value != null)
                    {
                        // A non-matching, non-null date-style form raises an exception instead of
                        // being stored.
                        throw new global::System.ArgumentException(ResourceStringsModule.ResourceStrings.GetString(3774));
                    }
                    // Release call with the field passed by ref.
                    Dispose__Instance__<global::FenvaVex.frmDgn_Exp_DateStyle>(ref m_frmDgn_Exp_DateStyle);
                }
            }
            /// <summary>
            /// Shared frmDgn_Exp_Input instance.
            /// </summary>
            public global::FenvaVex.frmDgn_Exp_Input frmDgn_Exp_Input
            {
                [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
                get
                {
                    // Same read path: helper result written back to m_frmDgn_Exp_Input, then
                    // returned.
                    m_frmDgn_Exp_Input = Create__Instance__<global::FenvaVex.frmDgn_Exp_Input>(m_frmDgn_Exp_Input);
                    return m_frmDgn_Exp_Input;
                }
                [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
                set
                {
                    // The early exit keeps the input form in use from being released by a
                    // self-assignment.
                    if ((object)value == (object)m_frmDgn_Exp_Input)
                    {
                        return;
                    }
                    if (value != null)
                    {
                        // Rejects any other non-null input form.
                        throw new global::System.ArgumentException(ResourceStringsModule.ResourceStrings.GetString(3848));
                    }
                    // Releases the held input form.
                    Dispose__Instance__<global::FenvaVex.frmDgn_Exp_Input>(ref m_frmDgn_Exp_Input);
                }
            }
            /// <summary>
            /// Shared DiagFieldHelpDialog. The property name ends in Form while the type name ends
            /// in Dialog, and the accessors are the same as the rest.
            /// </summary>
            public global::DiagFieldHelpDialog DiagFieldHelpForm
            {
                [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
                get
                {
                    // The field is refreshed from Create__Instance__ on every read.
                    m_DiagFieldHelpForm = Create__Instance__<global::DiagFieldHelpDialog>(m_DiagFieldHelpForm);
                    return m_DiagFieldHelpForm;
                }
                [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
                set
                {
                    // Matching references end the setter here.
                    if ((object)value == (object)m_DiagFieldHelpForm)
                    {
                        return;
                    }
                    if (value != null)
                    {
                        // A foreign help dialog is refused.
                        throw new global::System.ArgumentException(ResourceStringsModule.ResourceStrings.GetString(3922));
                    }
                    // Null over a held help dialog releases it by ref.
                    Dispose__Instance__<global::DiagFieldHelpDialog>(ref m_DiagFieldHelpForm);
                }
            }
            /// <summary>
            /// The frmDgn_FldProp name maps to DiagFieldPropertiesDialog. The field takes the
            /// property's name, not the type's.
            /// </summary>
            public global::DiagFieldPropertiesDialog frmDgn_FldProp
            {
                [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
                get
                {
                    // Helper result stored in m_frmDgn_FldProp, then returned.
                    m_frmDgn_FldProp = Create__Instance__<global::DiagFieldPropertiesDialog>(m_frmDgn_FldProp);
                    return m_frmDgn_FldProp;
                }
                [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
                set
                {
                    // Self-assignment and null over null both stop here.
                    if ((object)value == (object)m_frmDgn_FldProp)
                    {
                        return;
                    }
                    if (value != null)
                    {
                        // Assigning a different properties dialog throws and leaves the held one
                        // as it was.
                        throw new global::System.ArgumentException(ResourceStringsModule.ResourceStrings.GetString(3996));
                    }
                    // Releases the held properties dialog.
                    Dispose__Instance__<global::DiagFieldPropertiesDialog>(ref m_frmDgn_FldProp);
                }
            }
            /// <summary>
            /// Shared DiagFieldStandardsDialog instance.
            /// </summary>
            public global::DiagFieldStandardsDialog DiagFieldStandardsForm
            {
                [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
                get
                {
                    // Read path through the helper, with the returned reference kept in the field.
                    m_DiagFieldStandardsForm = Create__Instance__<global::DiagFieldStandardsDialog>(m_DiagFieldStandardsForm);
                    return m_DiagFieldStandardsForm;
                }
                [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
                set
                {
                    // The held standards dialog reassigned to itself is a no-op.
                    if ((object)value == (object)m_DiagFieldStandardsForm)
                    {
                        return;
                    }
                    if (value != null)
                    {
                        // Any other non-null standards dialog raises ArgumentException.
                        throw new global::System.ArgumentException(ResourceStringsModule.ResourceStrings.GetString(4070));
                    }
                    // Null over a held dialog goes to the release helper by ref.
                    Dispose__Instance__<global::DiagFieldStandardsDialog>(ref m_DiagFieldStandardsForm);
                }
            }
            /// <summary>
            /// Shared frmDgn_Map instance. Its field is distinct from those of the MapAuth and
            /// MapNodeSet forms below.
            /// </summary>
            public global::FenvaVex.frmDgn_Map frmDgn_Map
            {
                [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
                get
                {
                    // Each read passes m_frmDgn_Map through Create__Instance__ and stores the
                    // result.
                    m_frmDgn_Map = Create__Instance__<global::FenvaVex.frmDgn_Map>(m_frmDgn_Map);
                    return m_frmDgn_Map;
                }
                [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
                set
                {
                    // Matching references, including both null, return without a release.
                    if ((object)value == (object)m_frmDgn_Map)
                    {
                        return;
                    }
                    if (value != null)
                    {
                        // A different map form cannot be installed.
                        throw new global::System.ArgumentException(ResourceStringsModule.ResourceStrings.GetString(4144));
                    }
                    // Releases the held map form.
                    Dispose__Instance__<global::FenvaVex.frmDgn_Map>(ref m_frmDgn_Map);
                }
            }
            /// <summary>
            /// Shared frmDgn_MapAuth instance with the same contract.
            /// </summary>
            public global::FenvaVex.frmDgn_MapAuth frmDgn_MapAuth
            {
                [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
                get
                {
                    // Helper result written back before it is returned.
                    m_frmDgn_MapAuth = Create__Instance__<global::FenvaVex.frmDgn_MapAuth>(m_frmDgn_MapAuth);
                    return m_frmDgn_MapAuth;
                }
                [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
                set
                {
                    // A reference comparison through object casts, so operator overloads play no
                    // part.
                    if ((object)value == (object)m_frmDgn_MapAuth)
                    {
                        return;
                    }
                    if (value != null)
                    {
                        // Non-null objects other than the held one are rejected.
                        throw new global::System.ArgumentException(ResourceStringsModule.ResourceStrings.GetString(4218));
                    }
                    // Null releases the held form through the helper.
                    Dispose__Instance__<global::FenvaVex.frmDgn_MapAuth>(ref m_frmDgn_MapAuth);
                }
            }
            /// <summary>
            /// Shared frmDgn_MapNodeSet instance.
            /// </summary>
            public global::FenvaVex.frmDgn_MapNodeSet frmDgn_MapNodeSet
            {
                [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
                get
                {
                    // Obtains the instance through the helper and keeps it in m_frmDgn_MapNodeSet.
                    m_frmDgn_MapNodeSet = Create__Instance__<global::FenvaVex.frmDgn_MapNodeSet>(m_frmDgn_MapNodeSet);
                    return m_frmDgn_MapNodeSet;
                }
                [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
                set
                {
                    // Self-assignment or null over an empty field exits here.
                    if ((object)value == (object)m_frmDgn_MapNodeSet)
                    {
                        return;
                    }
                    if (value != null)
                    {
                        // A second node-set form cannot replace the held one.
                        throw new global::System.ArgumentException(ResourceStringsModule.ResourceStrings.GetString(4292));
                    }
                    // Release by ref for a null assignment.
                    Dispose__Instance__<global::FenvaVex.frmDgn_MapNodeSet>(ref m_frmDgn_MapNodeSet);
                }
            }
            /// <summary>
            /// frmDgn_Notice returns a DiagNoticeDialog and is backed by m_frmDgn_Notice.
            /// </summary>
            public global::DiagNoticeDialog frmDgn_Notice
            {
                [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
                get
                {
                    // The read path refreshes the field from the helper each time.
                    m_frmDgn_Notice = Create__Instance__<global::DiagNoticeDialog>(m_frmDgn_Notice);
                    return m_frmDgn_Notice;
                }
                [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
                set
                {
                    // Same-reference assignment exits without side effects.
                    if ((object)value == (object)m_frmDgn_Notice)
                    {
                        return;
                    }
                    if (value != null)
                    {
                        // Refuses any notice dialog other than the one held.
                        throw new global::System.ArgumentException(ResourceStringsModule.ResourceStrings.GetString(4366));
                    }
                    // Releases the held notice dialog.
                    Dispose__Instance__<global::DiagNoticeDialog>(ref m_frmDgn_Notice);
                }
            }
            /// <summary>
            /// DiagQueryForm returns a frmDgn_Qry: the name follows the purpose while the type
            /// keeps its prefix. Its field is m_DiagQueryForm.
            /// </summary>
            public global::FenvaVex.frmDgn_Qry DiagQueryForm
            {
                [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
                get
                {
                    // Each read sends m_DiagQueryForm through Create__Instance__ and stores the
                    // result.
                    m_DiagQueryForm = Create__Instance__<global::FenvaVex.frmDgn_Qry>(m_DiagQueryForm);
                    return m_DiagQueryForm;
                }
                [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
                set
                {
                    // Example: with query form Q held, DiagQueryForm = Q matches and returns. A
                    // new frmDgn_Qry would fall through and throw below.
                    if ((object)value == (object)m_DiagQueryForm)
                    {
                        return;
                    }
                    if (value != null)
                    {
                        // Non-matching, non-null query forms are refused.
                        throw new global::System.ArgumentException(ResourceStringsModule.ResourceStrings.GetString(4440));
                    }
                    // Null over a held query form releases it by ref.
                    Dispose__Instance__<global::FenvaVex.frmDgn_Qry>(ref m_DiagQueryForm);
                }
            }
            /// <summary>
            /// Shared DiagQueryNewNameDialog, exposed as frmDgn_QryNewName and separate from the
            /// query form above.
            /// </summary>
            public global::DiagQueryNewNameDialog frmDgn_QryNewName
            {
                [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
                get
                {
                    // Helper result stored, then returned.
                    m_frmDgn_QryNewName = Create__Instance__<global::DiagQueryNewNameDialog>(m_frmDgn_QryNewName);
                    return m_frmDgn_QryNewName;
                }
                [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
                set
                {
                    // Matching references leave the field as it is.
                    if ((object)value == (object)m_frmDgn_QryNewName)
                    {
                        return;
                    }
                    if (value != null)
                    {
                        // Rejects a different new-name dialog.
                        throw new global::System.ArgumentException(ResourceStringsModule.ResourceStrings.GetString(4514));
                    }
                    // Releases the held new-name dialog.
                    Dispose__Instance__<global::DiagQueryNewNameDialog>(ref m_frmDgn_QryNewName);
                }
            }
            /// <summary>
            /// Shared DiagRefInfoDialog exposed as frmDgn_refInfo. The lower-case segment is part
            /// of the name as declared.
            /// </summary>
            public global::DiagRefInfoDialog frmDgn_refInfo
            {
                [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
                get
                {
                    // The read path goes through the helper and writes the result back to
                    // m_frmDgn_refInfo.
                    m_frmDgn_refInfo = Create__Instance__<global::DiagRefInfoDialog>(m_frmDgn_refInfo);
                    return m_frmDgn_refInfo;
                }
                [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
                set
                {
                    // Self-assignment or null over null is a no-op.
                    if ((object)value == (object)m_frmDgn_refInfo)
                    {
                        return;
                    }
                    if (value != null)
                    {
                        // A foreign ref-info dialog raises ArgumentException.
                        throw new global::System.ArgumentException(ResourceStringsModule.ResourceStrings.GetString(4588));
                    }
                    // Null releases the held ref-info dialog by ref.
                    Dispose__Instance__<global::DiagRefInfoDialog>(ref m_frmDgn_refInfo);
                }
            }
            /// <summary>
            /// Shared DiagRuleSelTmpDialog, the first of four rule dialogs, each with its own
            /// field.
            /// </summary>
            public global::DiagRuleSelTmpDialog frmDgn_Rule_SelTmp
            {
                [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
                get
                {
                    // Each read refreshes m_frmDgn_Rule_SelTmp from the helper.
                    m_frmDgn_Rule_SelTmp = Create__Instance__<global::DiagRuleSelTmpDialog>(m_frmDgn_Rule_SelTmp);
                    return m_frmDgn_Rule_SelTmp;
                }
                [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
                set
                {
                    // Matching references end the setter with nothing released.
                    if ((object)value == (object)m_frmDgn_Rule_SelTmp)
                    {
                        return;
                    }
                    if (value != null)
                    {
                        // Any other non-null SelTmp dialog is rejected.
                        throw new global::System.ArgumentException(ResourceStringsModule.ResourceStrings.GetString(4662));
                    }
                    // Releases the held SelTmp dialog.
                    Dispose__Instance__<global::DiagRuleSelTmpDialog>(ref m_frmDgn_Rule_SelTmp);
                }
            }
            /// <summary>
            /// Shared DiagRuleTableDialog. It is separate from the TableOnTmp variant below, so
            /// releasing one does not release the other.
            /// </summary>
            public global::DiagRuleTableDialog frmDgn_Rule_Table
            {
                [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
                get
                {
                    // Helper result stored in m_frmDgn_Rule_Table and returned.
                    m_frmDgn_Rule_Table = Create__Instance__<global::DiagRuleTableDialog>(m_frmDgn_Rule_Table);
                    return m_frmDgn_Rule_Table;
                }
                [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
                set
                {
                    // Self-assignment or null over null returns here.
                    if ((object)value == (object)m_frmDgn_Rule_Table)
                    {
                        return;
                    }
                    if (value != null)
                    {
                        // A different rule-table dialog cannot be installed.
                        throw new global::System.ArgumentException(ResourceStringsModule.ResourceStrings.GetString(4736));
                    }
                    // Releases the held rule-table dialog by ref.
                    Dispose__Instance__<global::DiagRuleTableDialog>(ref m_frmDgn_Rule_Table);
                }
            }
            /// <summary>
            /// Shared DiagRuleTableOnTmpDialog instance.
            /// </summary>
            public global::DiagRuleTableOnTmpDialog frmDgn_Rule_TableOnTmp
            {
                [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
                get
                {
                    // The read path refreshes m_frmDgn_Rule_TableOnTmp through Create__Instance__.
                    m_frmDgn_Rule_TableOnTmp = Create__Instance__<global::DiagRuleTableOnTmpDialog>(m_frmDgn_Rule_TableOnTmp);
                    return m_frmDgn_Rule_TableOnTmp;
                }
                [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
                set
                {
                    // Reference match means nothing to do.
                    if ((object)value == (object)m_frmDgn_Rule_TableOnTmp)
                    {
                        return;
                    }
                    if (value != null)
                    {
                        // Rejects any other non-null TableOnTmp dialog.
                        throw new global::System.ArgumentException(ResourceStringsModule.ResourceStrings.GetString(4810));
                    }
                    // Null over a held dialog releases it.
                    Dispose__Instance__<global::DiagRuleTableOnTmpDialog>(ref m_frmDgn_Rule_TableOnTmp);
                }
            }
            /// <summary>
            /// Shared DiagRuleCaseDialog exposed as frmDgn_RuleCase, the last member of
            /// FormInstances, with the same read-to-obtain, null-to-release contract.
            /// </summary>
            public global::DiagRuleCaseDialog frmDgn_RuleCase
            {
                [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
                get
                {
                    // Helper result stored in m_frmDgn_RuleCase, so later reads pass this object
                    // back in.
                    m_frmDgn_RuleCase = Create__Instance__<global::DiagRuleCaseDialog>(m_frmDgn_RuleCase);
                    return m_frmDgn_RuleCase;
                }
                [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
                set
                {
                    // Example: with case dialog C held, assigning C returns here, and assigning
                    // null skips this and the next check to reach the release call.
                    if ((object)value == (object)m_frmDgn_RuleCase)
                    {
                        return;
                    }
                    if (value != null)
                    {
                        // A rule-case dialog other than the held one is refused, and the field
                        // keeps its current value.
                        throw new global::System.ArgumentException(ResourceStringsModule.ResourceStrings.GetString(4884));
                    }
                    // Releases the held rule-case dialog through Dispose__Instance__, which
                    // receives the field by ref.
                    Dispose__Instance__<global::DiagRuleCaseDialog>(ref m_frmDgn_RuleCase);
                }
            }
            
        }
        
    }
    
}
