/*
 * Declares the members that data-bound controls share so forms and the business layer can handle
 * them alike. These include field binding through SU.Fields, flags such as Required, Hidden,
 * Editable and IgnoreValidate, and hooks to save into a row, start new data, focus and validate.
 * Each control holds references to its form (SasForm) and its business layer (BusLayer). It
 * exposes its change-tracking flags through ISuDataControl.
 */
using System;
using System.Data;
using NortaNix;

namespace JalnoRen.Interfaces
{
    [CLSCompliant(false)]
    public interface ISasControls
    {

        bool AssumeDecimal { get; set; }
        bool AcceptsReturn { get; set; }
        IBusiness BusLayer { get; set; }
        string ControlName { get; }
        SU.Fields DataFieldName { get; set; }
        string DataGroup { get; set; }
        bool Editable { get; set; }
        short FieldSequence { get; set; }
        bool Hidden { get; set; }
        bool IDColumn { get; set; }
        bool IgnoreValidate { get; set; }
        string LabelText { get; }
        string OwnerName { get; set; }
        bool QuickTab { get; set; }
        bool Repeat { get; set; }
        bool Required { get; set; }
        DataView SearchDataView { get; set; }
        ISasForms SasForm { get; set; }
        /// <summary>
        /// The colour is a nullable int, so null is an accepted argument distinct from any colour
        /// value.
        /// </summary>
        void SetBackColor(int? BackColor);
        ISuDataControl ISuDataControl { get; }
        SU.Fields TextFieldName { get; set; }
        string TextBoxText { get; }
        string GetHelpTopic(string CallingFormText, string HelpPrefix);
        bool SearchHandled();
        bool ValidateControl();

        void ControlFocus();
        void DataSave(DataRow dr);
        void FixPosition();
        void NewData();

    }
}
