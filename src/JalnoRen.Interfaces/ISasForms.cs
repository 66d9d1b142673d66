/*
 * Declares the form-side state that controls and the business layer share: batch key and type,
 * form key and type, module, key field, read-only rights, search and select procedures with their
 * parameters, caption, sort and top control. It also exposes the underlying Windows Form, its
 * image list and help settings. FormBusy overloads show a busy state with an optional status
 * message and message box.
 */
using NortaNix;
using System.Data;
using System.Windows.Forms;
using System;

namespace JalnoRen.Interfaces
{
    [CLSCompliant(false)]
    public interface ISasForms
    {
        // Variables that need to be shared with all SAS Controls.

        DataRow BatchDataRow { get; set; }
        int BatchKey { get; set; }
        SU.LookUpValues.BatchTypes BatchType { get; set; }
        SU.FormTypes FormType { get; set; }
        string Filter { get; set; }
        string FormDescription { get; set; }
        bool FormIsClosing { get; set; }
        int FormKey { get; set; }
        bool FormMoved { get; set; }
        string HelpNameSpace { get; }
        ImageList ImageList { get; set; }
        bool InSelectedTabChangingEvents { get; set; }
        SU.Fields KeyFieldName { get; set; }
        SU.LookUpValues.Modules Module { get; set; }
        string Name { get; }
        bool ReadOnlyRights { get; set; }
        /// <summary>
        /// The indexer takes a bool key, so it has only two slots, true and false.
        /// </summary>
        bool this[bool InitialSetting] { get; set; }
        SU.Procedures.Search ProcedureComboSearch { get; set; }
        SU.Procedures.Search ProcedureSearch { get; set; }
        SU.Procedures.Select ProcedureSelect { get; set; }
        bool SearchAddIfEmpty { get; set; }
        bool SearchButtonAdd { get; set; }
        bool SearchButtonEdit { get; set; }
        string SearchCaption { get; set; }
        bool SearchEditScreen { get; set; }
        /// <summary>
        /// These parameter arrays, like the procedure, caption, sort and button flags, line up with
        /// arguments of the long IBusiness.MainSearchScreen overload.
        /// </summary>
        System.Data.IDbDataParameter[] SearchParameters { get; set; }
        System.Data.IDbDataParameter[] SelectParameters { get; set; }
        string Sort { get; set; }
        ISasControls TopControl { get; set; }
        Form WindowsForm { get; }

        void FormBusy(bool Busy);
        void FormBusy(bool Busy, string StatusMessage);
        void FormBusy(bool Busy, string StatusMessage, bool DisplayMessageBox);
        /// <summary>
        /// Each FormBusy overload adds one argument to the one before it, ending with the message
        /// box icon.
        /// </summary>
        void FormBusy(bool Busy, string StatusMessage, bool DisplayMessageBox, MessageBoxIcon MessageBoxIcon);
        void SetValidationInformation(object ValidationObject);
        System.Windows.Forms.Control ActiveChildControl();
        System.Windows.Forms.Control ActiveControl();
        bool FormIsBusy();
        string GetHelpTopic();
        bool SetFocusTopControl(string DataGroup, ISasControls DataControl, ISasControls IdentityControl);
        string HelpPrefix { get; set; }
        string OverrideHelpFormText { get; set; }

    }
}
