/*
 * Supplies one property per form type on the nested FormInstances class, each backed by a field
 * named after the property with an m_ prefix. Reading a property passes the current field to
 * Create__Instance__ and stores whatever comes back before returning it, so callers reach each
 * form only through its property. Writing accepts only two values: the instance already held,
 * which does nothing, or null, which hands the field by reference to Dispose__Instance__. Any
 * other value raises an ArgumentException whose text comes from
 * ResourceStringsModule.ResourceStrings. Every accessor has the same two attributes and the same
 * steps; only the form type, the field and the message ID differ.
 */
namespace ClientForms
{
    internal sealed partial class MyForms
    {
        internal sealed partial class FormInstances
        {
            /// <summary>
            /// Property for FenvaVex.frmDm_DMAuthSelFolder. Its accessors set the pattern that
            /// every later property in this class repeats, so a change to the read or write rules
            /// has to be made in each of them.
            /// </summary>
            public FenvaVex.frmDm_DMAuthSelFolder frmDm_DMAuthSelFolder
            {
                // DebuggerNonUserCode makes the debugger step over this accessor. MethodImpl
                // NoInlining stops the JIT from folding it into callers, so it stays a separate
                // frame in stack traces.
                [global::System.Diagnostics.DebuggerNonUserCode()]
                [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                get
                {
                    // The current field goes in and the result is written back before it is
                    // returned, so after any read the field and the returned reference are the
                    // same object. Whether a new form is built on this call is decided inside
                    // Create__Instance__, not here.
                    this.m_frmDm_DMAuthSelFolder = Create__Instance__<FenvaVex.frmDm_DMAuthSelFolder>(m_frmDm_DMAuthSelFolder);
                    return m_frmDm_DMAuthSelFolder;
                }
                [global::System.Diagnostics.DebuggerNonUserCode()]
                [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                set
                {
                    // Casting both sides to object forces a reference comparison and skips any ==
                    // overload on the form type. Example: if the field holds form A, assigning A
                    // returns here. If the field is already null, assigning null also returns
                    // here, and Dispose__Instance__ is never reached.
                    if ((object)value == (object)this.m_frmDm_DMAuthSelFolder)
                        return;
                    // A non-null value that is not the held instance is rejected, so a caller
                    // cannot put in a form of its own. Example: the field holds A, assigning B
                    // throws, and A stays stored. The ID 9028 picks this property's message.
                    if (value != null)
                        throw new global::System.ArgumentException(ResourceStringsModule.ResourceStrings.GetString(9028));
                    // Reached only when null is assigned while the field is non-null. The field is
                    // passed by ref, so Dispose__Instance__ can reassign it. Later reads still go
                    // through Create__Instance__ with whatever the field then holds.
                    this.Dispose__Instance__(ref m_frmDm_DMAuthSelFolder);
                }
            }

            /// <summary>
            /// Property for FenvaVex.frmDm_DmCheckOut, with the same lazy read and null-only write
            /// rules as the first property.
            /// </summary>
            public FenvaVex.frmDm_DmCheckOut frmDm_DmCheckOut
            {
                [global::System.Diagnostics.DebuggerNonUserCode()]
                [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                get
                {
                    // Read path: the field is both the argument and the target of the assignment.
                    // A caller that caches the returned form may end up holding a different object
                    // from the field once the field has been disposed and then read again.
                    this.m_frmDm_DmCheckOut = Create__Instance__<FenvaVex.frmDm_DmCheckOut>(m_frmDm_DmCheckOut);
                    return m_frmDm_DmCheckOut;
                }
                [global::System.Diagnostics.DebuggerNonUserCode()]
                [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                set
                {
                    // Assigning the instance already stored, or null when nothing is stored, ends
                    // here without side effects, so repeated null assignments are harmless.
                    if ((object)value == (object)this.m_frmDm_DmCheckOut)
                        return;
                    // Only null can release this form. Any other new reference throws, with the
                    // message looked up by ID 9102.
                    if (value != null)
                        throw new global::System.ArgumentException(ResourceStringsModule.ResourceStrings.GetString(9102));
                    // Release path. The field itself goes by reference, not a copy, so any change
                    // Dispose__Instance__ makes to it is seen by the next read.
                    this.Dispose__Instance__(ref m_frmDm_DmCheckOut);
                }
            }

            /// <summary>
            /// Property for FenvaVex.frmDm_DmDocReName. Reading it never returns the raw field
            /// without first passing it through Create__Instance__.
            /// </summary>
            public FenvaVex.frmDm_DmDocReName frmDm_DmDocReName
            {
                [global::System.Diagnostics.DebuggerNonUserCode()]
                [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                get
                {
                    // Writing the result back to m_frmDm_DmDocReName keeps the stored reference
                    // equal to what the caller receives on this read.
                    this.m_frmDm_DmDocReName = Create__Instance__<FenvaVex.frmDm_DmDocReName>(m_frmDm_DmDocReName);
                    return m_frmDm_DmDocReName;
                }
                [global::System.Diagnostics.DebuggerNonUserCode()]
                [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                set
                {
                    // The object casts make this an identity check, so two distinct forms that an
                    // overloaded == might call equal are still told apart.
                    if ((object)value == (object)this.m_frmDm_DmDocReName)
                        return;
                    // Rejects replacement with another instance; the error text comes from
                    // resource ID 9176.
                    if (value != null)
                        throw new global::System.ArgumentException(ResourceStringsModule.ResourceStrings.GetString(9176));
                    // Runs for the transition from a stored form to null and for no other case.
                    this.Dispose__Instance__(ref m_frmDm_DmDocReName);
                }
            }

            /// <summary>
            /// Property for FenvaVex.frmDm_DMNewFolder, built on the same create-on-read,
            /// dispose-on-null scheme.
            /// </summary>
            public FenvaVex.frmDm_DMNewFolder frmDm_DMNewFolder
            {
                [global::System.Diagnostics.DebuggerNonUserCode()]
                [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                get
                {
                    // Every read calls Create__Instance__, even when the field is already set. The
                    // reuse decision therefore lives in that helper, and this getter adds no null
                    // check of its own.
                    this.m_frmDm_DMNewFolder = Create__Instance__<FenvaVex.frmDm_DMNewFolder>(m_frmDm_DMNewFolder);
                    return m_frmDm_DMNewFolder;
                }
                [global::System.Diagnostics.DebuggerNonUserCode()]
                [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                set
                {
                    // Example: the field is null and the caller assigns null; the references
                    // match, so nothing happens and no dispose is attempted on an empty field.
                    if ((object)value == (object)this.m_frmDm_DMNewFolder)
                        return;
                    // Throws for any foreign non-null form, using message ID 9250, and leaves the
                    // stored form untouched.
                    if (value != null)
                        throw new global::System.ArgumentException(ResourceStringsModule.ResourceStrings.GetString(9250));
                    // Hands m_frmDm_DMNewFolder to Dispose__Instance__ by reference once a null
                    // assignment gets past both checks.
                    this.Dispose__Instance__(ref m_frmDm_DMNewFolder);
                }
            }

            /// <summary>
            /// Property for FenvaVex.frmDm_DMRepositoryProp; the getter and setter follow the
            /// shared rules described for the first property.
            /// </summary>
            public FenvaVex.frmDm_DMRepositoryProp frmDm_DMRepositoryProp
            {
                [global::System.Diagnostics.DebuggerNonUserCode()]
                [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                get
                {
                    // Stores and returns the result of Create__Instance__, so the field never lags
                    // behind what callers were given.
                    this.m_frmDm_DMRepositoryProp = Create__Instance__<FenvaVex.frmDm_DMRepositoryProp>(m_frmDm_DMRepositoryProp);
                    return m_frmDm_DMRepositoryProp;
                }
                [global::System.Diagnostics.DebuggerNonUserCode()]
                [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                set
                {
                    // An identity match means there is nothing to change, which keeps
                    // self-assignment from disposing the form in use.
                    if ((object)value == (object)this.m_frmDm_DMRepositoryProp)
                        return;
                    // Any other non-null instance is refused; ID 9324 names the message.
                    if (value != null)
                        throw new global::System.ArgumentException(ResourceStringsModule.ResourceStrings.GetString(9324));
                    // Null assignment of a held form ends here, with the field passed by ref.
                    this.Dispose__Instance__(ref m_frmDm_DMRepositoryProp);
                }
            }

            /// <summary>
            /// Property for FenvaVex.frmDm_DMSelDir, giving lazy access to a single stored form of
            /// that type.
            /// </summary>
            public FenvaVex.frmDm_DMSelDir frmDm_DMSelDir
            {
                [global::System.Diagnostics.DebuggerNonUserCode()]
                [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                get
                {
                    // Same read step as the other properties: the field in, the helper's result
                    // back into the field, then returned.
                    this.m_frmDm_DMSelDir = Create__Instance__<FenvaVex.frmDm_DMSelDir>(m_frmDm_DMSelDir);
                    return m_frmDm_DMSelDir;
                }
                [global::System.Diagnostics.DebuggerNonUserCode()]
                [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                set
                {
                    // Reference equality, not value equality, decides whether the assignment is a
                    // no-op.
                    if ((object)value == (object)this.m_frmDm_DMSelDir)
                        return;
                    // A new non-null form cannot be installed through this setter; it throws with
                    // message ID 9398.
                    if (value != null)
                        throw new global::System.ArgumentException(ResourceStringsModule.ResourceStrings.GetString(9398));
                    // Only path that changes the field from the setter, and only for null.
                    this.Dispose__Instance__(ref m_frmDm_DMSelDir);
                }
            }

            /// <summary>
            /// Property for FenvaVex.frmDm_DMTransfer, following the shared lazy-read,
            /// null-only-write rules.
            /// </summary>
            public FenvaVex.frmDm_DMTransfer frmDm_DMTransfer
            {
                [global::System.Diagnostics.DebuggerNonUserCode()]
                [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                get
                {
                    // Reading always reassigns m_frmDm_DMTransfer from Create__Instance__, so the
                    // field stays in step with the caller.
                    this.m_frmDm_DMTransfer = Create__Instance__<FenvaVex.frmDm_DMTransfer>(m_frmDm_DMTransfer);
                    return m_frmDm_DMTransfer;
                }
                [global::System.Diagnostics.DebuggerNonUserCode()]
                [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                set
                {
                    // Example: the field holds T and the caller sets T again; this returns early
                    // and T stays stored.
                    if ((object)value == (object)this.m_frmDm_DMTransfer)
                        return;
                    // Example: the field holds T and the caller sets another form; this throws
                    // with ID 9472 and T stays stored.
                    if (value != null)
                        throw new global::System.ArgumentException(ResourceStringsModule.ResourceStrings.GetString(9472));
                    // Example: the field holds T and the caller sets null; T is passed by ref to
                    // Dispose__Instance__.
                    this.Dispose__Instance__(ref m_frmDm_DMTransfer);
                }
            }

            /// <summary>
            /// Property for FenvaVex.frmDm_DMUploadFile; its accessors match the first property in
            /// every step but the type, field and message ID.
            /// </summary>
            public FenvaVex.frmDm_DMUploadFile frmDm_DMUploadFile
            {
                [global::System.Diagnostics.DebuggerNonUserCode()]
                [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                get
                {
                    // The field is read, passed on and overwritten in one statement before the
                    // return.
                    this.m_frmDm_DMUploadFile = Create__Instance__<FenvaVex.frmDm_DMUploadFile>(m_frmDm_DMUploadFile);
                    return m_frmDm_DMUploadFile;
                }
                [global::System.Diagnostics.DebuggerNonUserCode()]
                [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                set
                {
                    // The object casts ensure this compares identities even if the form type
                    // defines its own equality operator.
                    if ((object)value == (object)this.m_frmDm_DMUploadFile)
                        return;
                    // Refuses substitution of a different instance, reporting resource message
                    // 9546.
                    if (value != null)
                        throw new global::System.ArgumentException(ResourceStringsModule.ResourceStrings.GetString(9546));
                    // Clears through Dispose__Instance__, which receives the field itself so it
                    // can reset it.
                    this.Dispose__Instance__(ref m_frmDm_DMUploadFile);
                }
            }

            /// <summary>
            /// Property for FenvaVex.frmDm_DMUploadFolder, with one stored instance handed out and
            /// released only through null.
            /// </summary>
            public FenvaVex.frmDm_DMUploadFolder frmDm_DMUploadFolder
            {
                [global::System.Diagnostics.DebuggerNonUserCode()]
                [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                get
                {
                    // Returns what Create__Instance__ produced for the current field value after
                    // saving it back.
                    this.m_frmDm_DMUploadFolder = Create__Instance__<FenvaVex.frmDm_DMUploadFolder>(m_frmDm_DMUploadFolder);
                    return m_frmDm_DMUploadFolder;
                }
                [global::System.Diagnostics.DebuggerNonUserCode()]
                [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                set
                {
                    // Identical references, including null with null, leave the field and the form
                    // as they are.
                    if ((object)value == (object)this.m_frmDm_DMUploadFolder)
                        return;
                    // Non-null values other than the stored one throw, using ID 9620.
                    if (value != null)
                        throw new global::System.ArgumentException(ResourceStringsModule.ResourceStrings.GetString(9620));
                    // Disposal happens only here, after both earlier exits have been ruled out.
                    this.Dispose__Instance__(ref m_frmDm_DMUploadFolder);
                }
            }

            /// <summary>
            /// Property for FenvaVex.frmDm_DocRelaRepCase, following the same accessor scheme.
            /// </summary>
            public FenvaVex.frmDm_DocRelaRepCase frmDm_DocRelaRepCase
            {
                [global::System.Diagnostics.DebuggerNonUserCode()]
                [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                get
                {
                    // Assigns the helper's result to m_frmDm_DocRelaRepCase first, so the returned
                    // value and the field cannot diverge.
                    this.m_frmDm_DocRelaRepCase = Create__Instance__<FenvaVex.frmDm_DocRelaRepCase>(m_frmDm_DocRelaRepCase);
                    return m_frmDm_DocRelaRepCase;
                }
                [global::System.Diagnostics.DebuggerNonUserCode()]
                [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                set
                {
                    // Early exit for a same-reference assignment, so the form in use is not
                    // released by mistake.
                    if ((object)value == (object)this.m_frmDm_DocRelaRepCase)
                        return;
                    // Throws for a replacement instance, with message ID 9694.
                    if (value != null)
                        throw new global::System.ArgumentException(ResourceStringsModule.ResourceStrings.GetString(9694));
                    this.Dispose__Instance__(ref m_frmDm_DocRelaRepCase);
                }
            }

            /// <summary>
            /// Property for FenvaVex.frmDm_FindDoc, backed by m_frmDm_FindDoc.
            /// </summary>
            public FenvaVex.frmDm_FindDoc frmDm_FindDoc
            {
                [global::System.Diagnostics.DebuggerNonUserCode()]
                [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                get
                {
                    // Every read passes the stored reference through Create__Instance__ and keeps
                    // the result.
                    this.m_frmDm_FindDoc = Create__Instance__<FenvaVex.frmDm_FindDoc>(m_frmDm_FindDoc);
                    return m_frmDm_FindDoc;
                }
                [global::System.Diagnostics.DebuggerNonUserCode()]
                [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                set
                {
                    // Reference check first, so setting the current instance back is ignored
                    // rather than rejected.
                    if ((object)value == (object)this.m_frmDm_FindDoc)
                        return;
                    // A different non-null form is rejected with message 9768 before any disposal
                    // can happen.
                    if (value != null)
                        throw new global::System.ArgumentException(ResourceStringsModule.ResourceStrings.GetString(9768));
                    this.Dispose__Instance__(ref m_frmDm_FindDoc);
                }
            }

            /// <summary>
            /// Property for FenvaVex.frmDm_FolderRename, under the same create-on-read,
            /// dispose-on-null rules.
            /// </summary>
            public FenvaVex.frmDm_FolderRename frmDm_FolderRename
            {
                [global::System.Diagnostics.DebuggerNonUserCode()]
                [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                get
                {
                    // The read updates m_frmDm_FolderRename from Create__Instance__ and then
                    // returns the field.
                    this.m_frmDm_FolderRename = Create__Instance__<FenvaVex.frmDm_FolderRename>(m_frmDm_FolderRename);
                    return m_frmDm_FolderRename;
                }
                [global::System.Diagnostics.DebuggerNonUserCode()]
                [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                set
                {
                    // The order matters: this identity test must come before the null test, or
                    // assigning the held form would throw.
                    if ((object)value == (object)this.m_frmDm_FolderRename)
                        return;
                    if (value != null)
                        throw new global::System.ArgumentException(ResourceStringsModule.ResourceStrings.GetString(9842));
                    // Reached for null with a stored form; the field goes by ref to
                    // Dispose__Instance__.
                    this.Dispose__Instance__(ref m_frmDm_FolderRename);
                }
            }

            /// <summary>
            /// Property for FenvaVex.frmDm_ManageBaseLines.
            /// </summary>
            public FenvaVex.frmDm_ManageBaseLines frmDm_ManageBaseLines
            {
                [global::System.Diagnostics.DebuggerNonUserCode()]
                [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                get
                {
                    // Same getter step: the field is refreshed from Create__Instance__ before it
                    // is handed out.
                    this.m_frmDm_ManageBaseLines = Create__Instance__<FenvaVex.frmDm_ManageBaseLines>(m_frmDm_ManageBaseLines);
                    return m_frmDm_ManageBaseLines;
                }
                [global::System.Diagnostics.DebuggerNonUserCode()]
                [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                set
                {
                    // An assignment of the same instance or of null over null returns without
                    // effect.
                    if ((object)value == (object)this.m_frmDm_ManageBaseLines)
                        return;
                    // Only null releases the form; another instance throws with ID 9916.
                    if (value != null)
                        throw new global::System.ArgumentException(ResourceStringsModule.ResourceStrings.GetString(9916));
                    this.Dispose__Instance__(ref m_frmDm_ManageBaseLines);
                }
            }

            /// <summary>
            /// Property for FenvaVex.frmDm_NewDMRepository, backed by m_frmDm_NewDMRepository.
            /// </summary>
            public FenvaVex.frmDm_NewDMRepository frmDm_NewDMRepository
            {
                [global::System.Diagnostics.DebuggerNonUserCode()]
                [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                get
                {
                    // Stores the result of Create__Instance__ so the next read passes that same
                    // reference back in.
                    this.m_frmDm_NewDMRepository = Create__Instance__<FenvaVex.frmDm_NewDMRepository>(m_frmDm_NewDMRepository);
                    return m_frmDm_NewDMRepository;
                }
                [global::System.Diagnostics.DebuggerNonUserCode()]
                [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                set
                {
                    // Identity comparison through object casts decides the no-op case.
                    if ((object)value == (object)this.m_frmDm_NewDMRepository)
                        return;
                    // A foreign form is refused with resource message 9990, and the stored one is
                    // kept.
                    if (value != null)
                        throw new global::System.ArgumentException(ResourceStringsModule.ResourceStrings.GetString(9990));
                    this.Dispose__Instance__(ref m_frmDm_NewDMRepository);
                }
            }

            /// <summary>
            /// Property for FenvaVex.frmDm_RelationDoc, repeating the shared accessor rules.
            /// </summary>
            public FenvaVex.frmDm_RelationDoc frmDm_RelationDoc
            {
                [global::System.Diagnostics.DebuggerNonUserCode()]
                [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                get
                {
                    // The getter writes back before returning, so the field reflects the latest
                    // read.
                    this.m_frmDm_RelationDoc = Create__Instance__<FenvaVex.frmDm_RelationDoc>(m_frmDm_RelationDoc);
                    return m_frmDm_RelationDoc;
                }
                [global::System.Diagnostics.DebuggerNonUserCode()]
                [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                set
                {
                    // Self-assignment and null over null end here.
                    if ((object)value == (object)this.m_frmDm_RelationDoc)
                        return;
                    // Throws for any different non-null instance, using message ID 10064.
                    if (value != null)
                        throw new global::System.ArgumentException(ResourceStringsModule.ResourceStrings.GetString(10064));
                    this.Dispose__Instance__(ref m_frmDm_RelationDoc);
                }
            }

            /// <summary>
            /// Property for FenvaVex.frmDm_RepCaseLog.
            /// </summary>
            public FenvaVex.frmDm_RepCaseLog frmDm_RepCaseLog
            {
                [global::System.Diagnostics.DebuggerNonUserCode()]
                [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                get
                {
                    // Create__Instance__ receives the current m_frmDm_RepCaseLog, and its return
                    // value becomes the new field value.
                    this.m_frmDm_RepCaseLog = Create__Instance__<FenvaVex.frmDm_RepCaseLog>(m_frmDm_RepCaseLog);
                    return m_frmDm_RepCaseLog;
                }
                [global::System.Diagnostics.DebuggerNonUserCode()]
                [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                set
                {
                    if ((object)value == (object)this.m_frmDm_RepCaseLog)
                        return;
                    // Rejects assigning a new form; message ID 10138 supplies the text.
                    if (value != null)
                        throw new global::System.ArgumentException(ResourceStringsModule.ResourceStrings.GetString(10138));
                    // Null assignment of a stored form is handed to Dispose__Instance__ with the
                    // field by ref.
                    this.Dispose__Instance__(ref m_frmDm_RepCaseLog);
                }
            }

            /// <summary>
            /// Property for FenvaVex.frmDm_SelDmFolder, backed by m_frmDm_SelDmFolder.
            /// </summary>
            public FenvaVex.frmDm_SelDmFolder frmDm_SelDmFolder
            {
                [global::System.Diagnostics.DebuggerNonUserCode()]
                [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                get
                {
                    // Same read step: the helper's result is saved to the field and then returned.
                    this.m_frmDm_SelDmFolder = Create__Instance__<FenvaVex.frmDm_SelDmFolder>(m_frmDm_SelDmFolder);
                    return m_frmDm_SelDmFolder;
                }
                [global::System.Diagnostics.DebuggerNonUserCode()]
                [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                set
                {
                    // The object casts keep this a pure reference test regardless of the form
                    // type's operators.
                    if ((object)value == (object)this.m_frmDm_SelDmFolder)
                        return;
                    // Non-null replacements throw with ID 10212.
                    if (value != null)
                        throw new global::System.ArgumentException(ResourceStringsModule.ResourceStrings.GetString(10212));
                    this.Dispose__Instance__(ref m_frmDm_SelDmFolder);
                }
            }

            /// <summary>
            /// Property for FenvaVex.frmDm_SelectDoc, under the shared lazy-read and
            /// null-only-write rules.
            /// </summary>
            public FenvaVex.frmDm_SelectDoc frmDm_SelectDoc
            {
                [global::System.Diagnostics.DebuggerNonUserCode()]
                [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                get
                {
                    // Refreshes m_frmDm_SelectDoc from Create__Instance__ on every read.
                    this.m_frmDm_SelectDoc = Create__Instance__<FenvaVex.frmDm_SelectDoc>(m_frmDm_SelectDoc);
                    return m_frmDm_SelectDoc;
                }
                [global::System.Diagnostics.DebuggerNonUserCode()]
                [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                set
                {
                    if ((object)value == (object)this.m_frmDm_SelectDoc)
                        return;
                    // Any other non-null form is refused, reported with message 10286.
                    if (value != null)
                        throw new global::System.ArgumentException(ResourceStringsModule.ResourceStrings.GetString(10286));
                    // Passes the field by reference for release when null replaces a stored form.
                    this.Dispose__Instance__(ref m_frmDm_SelectDoc);
                }
            }

            /// <summary>
            /// Property for FenvaVex.frmDm_SelectOpenApp.
            /// </summary>
            public FenvaVex.frmDm_SelectOpenApp frmDm_SelectOpenApp
            {
                [global::System.Diagnostics.DebuggerNonUserCode()]
                [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                get
                {
                    // The returned reference is always the one just stored in
                    // m_frmDm_SelectOpenApp.
                    this.m_frmDm_SelectOpenApp = Create__Instance__<FenvaVex.frmDm_SelectOpenApp>(m_frmDm_SelectOpenApp);
                    return m_frmDm_SelectOpenApp;
                }
                [global::System.Diagnostics.DebuggerNonUserCode()]
                [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                set
                {
                    // Assigning back the same instance is ignored here rather than treated as an
                    // error.
                    if ((object)value == (object)this.m_frmDm_SelectOpenApp)
                        return;
                    // Throws with message ID 10360 for a different non-null value.
                    if (value != null)
                        throw new global::System.ArgumentException(ResourceStringsModule.ResourceStrings.GetString(10360));
                    this.Dispose__Instance__(ref m_frmDm_SelectOpenApp);
                }
            }

            /// <summary>
            /// Property for FenvaVex.frmDm_SelRemoteDir, backed by m_frmDm_SelRemoteDir.
            /// </summary>
            public FenvaVex.frmDm_SelRemoteDir frmDm_SelRemoteDir
            {
                [global::System.Diagnostics.DebuggerNonUserCode()]
                [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                get
                {
                    // Read step identical to the others: pass the field, store the result, return
                    // it.
                    this.m_frmDm_SelRemoteDir = Create__Instance__<FenvaVex.frmDm_SelRemoteDir>(m_frmDm_SelRemoteDir);
                    return m_frmDm_SelRemoteDir;
                }
                [global::System.Diagnostics.DebuggerNonUserCode()]
                [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                set
                {
                    // No-op on reference equality, so the stored form survives self-assignment.
                    if ((object)value == (object)this.m_frmDm_SelRemoteDir)
                        return;
                    // A different non-null form is rejected with ID 10434.
                    if (value != null)
                        throw new global::System.ArgumentException(ResourceStringsModule.ResourceStrings.GetString(10434));
                    this.Dispose__Instance__(ref m_frmDm_SelRemoteDir);
                }
            }

            /// <summary>
            /// Property for FenvaVex.frmDm_SetWorkDir.
            /// </summary>
            public FenvaVex.frmDm_SetWorkDir frmDm_SetWorkDir
            {
                [global::System.Diagnostics.DebuggerNonUserCode()]
                [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                get
                {
                    // Saves the output of Create__Instance__ to m_frmDm_SetWorkDir before
                    // returning it.
                    this.m_frmDm_SetWorkDir = Create__Instance__<FenvaVex.frmDm_SetWorkDir>(m_frmDm_SetWorkDir);
                    return m_frmDm_SetWorkDir;
                }
                [global::System.Diagnostics.DebuggerNonUserCode()]
                [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                set
                {
                    if ((object)value == (object)this.m_frmDm_SetWorkDir)
                        return;
                    // Substitution is refused with resource message 10508.
                    if (value != null)
                        throw new global::System.ArgumentException(ResourceStringsModule.ResourceStrings.GetString(10508));
                    // Null assignment of a stored form ends in Dispose__Instance__, which gets the
                    // field by ref.
                    this.Dispose__Instance__(ref m_frmDm_SetWorkDir);
                }
            }

            /// <summary>
            /// Property for FenvaVex.frmDm_showDmLogs, following the same accessor rules.
            /// </summary>
            public FenvaVex.frmDm_showDmLogs frmDm_showDmLogs
            {
                [global::System.Diagnostics.DebuggerNonUserCode()]
                [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                get
                {
                    // Every read runs the current field through Create__Instance__ and keeps the
                    // result.
                    this.m_frmDm_showDmLogs = Create__Instance__<FenvaVex.frmDm_showDmLogs>(m_frmDm_showDmLogs);
                    return m_frmDm_showDmLogs;
                }
                [global::System.Diagnostics.DebuggerNonUserCode()]
                [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                set
                {
                    // Same-reference assignments return early without touching the field.
                    if ((object)value == (object)this.m_frmDm_showDmLogs)
                        return;
                    // Throws with ID 10582 when a different non-null instance is assigned.
                    if (value != null)
                        throw new global::System.ArgumentException(ResourceStringsModule.ResourceStrings.GetString(10582));
                    this.Dispose__Instance__(ref m_frmDm_showDmLogs);
                }
            }

            /// <summary>
            /// Property for FenvaVex.frmDm_Submit, backed by m_frmDm_Submit.
            /// </summary>
            public FenvaVex.frmDm_Submit frmDm_Submit
            {
                [global::System.Diagnostics.DebuggerNonUserCode()]
                [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                get
                {
                    // The field is updated from Create__Instance__ on each read, so the caller and
                    // the field share one reference.
                    this.m_frmDm_Submit = Create__Instance__<FenvaVex.frmDm_Submit>(m_frmDm_Submit);
                    return m_frmDm_Submit;
                }
                [global::System.Diagnostics.DebuggerNonUserCode()]
                [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                set
                {
                    if ((object)value == (object)this.m_frmDm_Submit)
                        return;
                    // Only null may replace the stored form; anything else throws with message
                    // 10656.
                    if (value != null)
                        throw new global::System.ArgumentException(ResourceStringsModule.ResourceStrings.GetString(10656));
                    // Releases the stored form by passing the field by reference.
                    this.Dispose__Instance__(ref m_frmDm_Submit);
                }
            }

            /// <summary>
            /// This property's type is NfsFolderAuthFormType rather than a type in the FenvaVex
            /// namespace. The lazy creation and null-only assignment rules are unchanged.
            /// </summary>
            public NfsFolderAuthFormType frmNFS_FolderAuth
            {
                [global::System.Diagnostics.DebuggerNonUserCode()]
                [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                get
                {
                    // Same read step as the FenvaVex-typed properties: the field goes through
                    // Create__Instance__ with NfsFolderAuthFormType as the type argument.
                    this.m_frmNFS_FolderAuth = Create__Instance__<NfsFolderAuthFormType>(m_frmNFS_FolderAuth);
                    return m_frmNFS_FolderAuth;
                }
                [global::System.Diagnostics.DebuggerNonUserCode()]
                [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                set
                {
                    if ((object)value == (object)this.m_frmNFS_FolderAuth)
                        return;
                    // A different non-null instance throws with message ID 10730.
                    if (value != null)
                        throw new global::System.ArgumentException(ResourceStringsModule.ResourceStrings.GetString(10730));
                    // Null assignment of a stored form reaches Dispose__Instance__ with
                    // m_frmNFS_FolderAuth by ref.
                    this.Dispose__Instance__(ref m_frmNFS_FolderAuth);
                }
            }

            /// <summary>
            /// Property typed as ChangePasswordWhenLoginFormType rather than a FenvaVex type;
            /// creation and release follow the same rules as the other properties.
            /// </summary>
            public ChangePasswordWhenLoginFormType frmPub_ChgPwdWhenLogin
            {
                [global::System.Diagnostics.DebuggerNonUserCode()]
                [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                get
                {
                    // Create__Instance__ is instantiated with ChangePasswordWhenLoginFormType, and
                    // its result replaces m_frmPub_ChgPwdWhenLogin before the return.
                    this.m_frmPub_ChgPwdWhenLogin = Create__Instance__<ChangePasswordWhenLoginFormType>(m_frmPub_ChgPwdWhenLogin);
                    return m_frmPub_ChgPwdWhenLogin;
                }
                [global::System.Diagnostics.DebuggerNonUserCode()]
                [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                set
                {
                    // Identity check through object casts; the same instance, or null over null,
                    // leaves everything unchanged.
                    if ((object)value == (object)this.m_frmPub_ChgPwdWhenLogin)
                        return;
                    // Refuses any other non-null value, reporting message 10804.
                    if (value != null)
                        throw new global::System.ArgumentException(ResourceStringsModule.ResourceStrings.GetString(10804));
                    this.Dispose__Instance__(ref m_frmPub_ChgPwdWhenLogin);
                }
            }

            /// <summary>
            /// Property for FenvaVex.frmPub_EchoError, backed by m_frmPub_EchoError.
            /// </summary>
            public FenvaVex.frmPub_EchoError frmPub_EchoError
            {
                [global::System.Diagnostics.DebuggerNonUserCode()]
                [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                get
                {
                    // Every read stores the result of Create__Instance__ in the field and then
                    // returns it.
                    this.m_frmPub_EchoError = Create__Instance__<FenvaVex.frmPub_EchoError>(m_frmPub_EchoError);
                    return m_frmPub_EchoError;
                }
                [global::System.Diagnostics.DebuggerNonUserCode()]
                [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                set
                {
                    if ((object)value == (object)this.m_frmPub_EchoError)
                        return;
                    // Rejects replacing the stored form with another, using message ID 10878.
                    if (value != null)
                        throw new global::System.ArgumentException(ResourceStringsModule.ResourceStrings.GetString(10878));
                    // The field is handed over by ref when null replaces a stored form.
                    this.Dispose__Instance__(ref m_frmPub_EchoError);
                }
            }

            /// <summary>
            /// Property for FenvaVex.frmPub_Login, under the shared lazy-read and null-only-write
            /// rules.
            /// </summary>
            public FenvaVex.frmPub_Login frmPub_Login
            {
                [global::System.Diagnostics.DebuggerNonUserCode()]
                [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                get
                {
                    // The field and the returned reference match after every read because of this
                    // write-back.
                    this.m_frmPub_Login = Create__Instance__<FenvaVex.frmPub_Login>(m_frmPub_Login);
                    return m_frmPub_Login;
                }
                [global::System.Diagnostics.DebuggerNonUserCode()]
                [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                set
                {
                    // A same-reference assignment returns without disposing the stored form.
                    if ((object)value == (object)this.m_frmPub_Login)
                        return;
                    // A different non-null instance throws, with text from ID 10952.
                    if (value != null)
                        throw new global::System.ArgumentException(ResourceStringsModule.ResourceStrings.GetString(10952));
                    this.Dispose__Instance__(ref m_frmPub_Login);
                }
            }

            /// <summary>
            /// Property for FenvaVex.frmPub_Schedule.
            /// </summary>
            public FenvaVex.frmPub_Schedule frmPub_Schedule
            {
                [global::System.Diagnostics.DebuggerNonUserCode()]
                [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                get
                {
                    // Refreshes m_frmPub_Schedule from Create__Instance__ on each read.
                    this.m_frmPub_Schedule = Create__Instance__<FenvaVex.frmPub_Schedule>(m_frmPub_Schedule);
                    return m_frmPub_Schedule;
                }
                [global::System.Diagnostics.DebuggerNonUserCode()]
                [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                set
                {
                    if ((object)value == (object)this.m_frmPub_Schedule)
                        return;
                    // Any non-null form other than the stored one is refused with message 11026.
                    if (value != null)
                        throw new global::System.ArgumentException(ResourceStringsModule.ResourceStrings.GetString(11026));
                    // Null assignment of a stored form passes the field by ref to
                    // Dispose__Instance__.
                    this.Dispose__Instance__(ref m_frmPub_Schedule);
                }
            }

            /// <summary>
            /// Property typed as SelectClientUserFormType; it keeps the same create-on-read and
            /// dispose-on-null rules as every other property here.
            /// </summary>
            public SelectClientUserFormType frmPub_SelectClientUser
            {
                [global::System.Diagnostics.DebuggerNonUserCode()]
                [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                get
                {
                    // Create__Instance__ receives m_frmPub_SelectClientUser with
                    // SelectClientUserFormType as its type argument, and the result is stored
                    // before the return.
                    this.m_frmPub_SelectClientUser = Create__Instance__<SelectClientUserFormType>(m_frmPub_SelectClientUser);
                    return m_frmPub_SelectClientUser;
                }
                [global::System.Diagnostics.DebuggerNonUserCode()]
                [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
                set
                {
                    // Identity comparison: setting the stored instance again, or null when none is
                    // stored, does nothing.
                    if ((object)value == (object)this.m_frmPub_SelectClientUser)
                        return;
                    // A different non-null instance throws with message ID 11100, and the stored
                    // form is kept.
                    if (value != null)
                        throw new global::System.ArgumentException(ResourceStringsModule.ResourceStrings.GetString(11100));
                    // Last release path in the class; only a null assignment over a stored form
                    // reaches it.
                    this.Dispose__Instance__(ref m_frmPub_SelectClientUser);
                }
            }
        }
    }
}
