/*
 * Declares the business-layer contract that forms and controls call into. It covers running stored
 * procedures and returning UpdateResults, DataSet, DataView, DataRow or a scalar, saving datasets,
 * search screens, validation, permissions, email header and footer text, backup and system
 * settings. Controls reach it through ISasControls.BusLayer. Many members take an ISasForms and an
 * ISasControls, so an implementation can read form-level settings such as search procedures and
 * parameters alongside control-level ones such as DataFieldName.
 */
using NortaNix;
using System.Data;
using System.Windows.Forms;
using System;

namespace JalnoRen.Interfaces
{
    /// <summary>
    /// Marked not CLS-compliant because members expose types from NortaNix and Infragistics that
    /// may not be CLS-compliant; other CLS languages may not see every member.
    /// </summary>
    [CLSCompliant(false)]
    public interface IBusiness
    {
        /// <summary>
        /// Both tables are passed by ref, so an implementation may replace either of the caller's
        /// DataTable references, not only change their rows. PrimaryKeyColumn names the column as a
        /// string rather than as an SU.Fields value.
        /// </summary>
        void AddRows(ref DataTable MainDataTable, ref DataTable TableToAdd, string PrimaryKeyColumn);
        UpdateResults AsyncExecuteStoredProcedure(string ProcedureName, params IDbDataParameter[] commandParameters);
        /// <summary>
        /// BackupPath is by ref, so the caller's variable can receive a different path back. The
        /// three trailing strings are empty when omitted.
        /// </summary>
        UpdateResults BackupDatabase(ref string BackupPath, string SharePath = "", string SavePath = "", string Comment = "");
        UpdateResults DBIntegrityCheck();
        void GetDirectoryStructure(Infragistics.Win.UltraWinTree.UltraTreeNode aNode, string Path);
        UpdateResults RwReportsSave(DataSet ds);
        UpdateResults RwReportsSave(DataSet ds, System.Data.SqlClient.SqlTransaction trans, System.Data.SqlClient.SqlConnection conn);
        /// <summary>
        /// The first parameter has the same UpdateResults type that BackupDatabase returns, so that
        /// result can be passed straight in.
        /// </summary>
        void SendBackupEmail(UpdateResults results, string HDR);
        UpdateResults UpdateCheckMessage(string CheckMessage, int BatchKey);
        /// <summary>
        /// BatchKey is long here, while ISasForms.BatchKey is int. Because int widens implicitly, a
        /// form's key passes without a cast; UpdateCheckMessage, by contrast, takes an int.
        /// </summary>
        UpdateResults BatchPost(long BatchKey, SU.LookUpValues.BatchTypes BatchType, bool DeleteZeros, DateTime RecurringMonth);
        bool CancelEdit(ISasControls GridControl, ref Infragistics.Win.UltraWinGrid.UltraGridCell GridControlCell);
        /// <summary>
        /// Both FontSettings are ref, so this call can fill the message and disclaimer fonts that
        /// the three email header and footer builders below take as inputs.
        /// </summary>
        void EmailFontsSet(DataView dvSystem, ref FontSettings MessageFont, ref FontSettings DisclaimerFont);
        string EmailDisclaimerFooter(FontSettings DisclaimerFont);
        string EmailMessageFooter(FontSettings MessageFont, FontSettings DisclaimerFont);
        string EmailMessageHeader(FontSettings MessageFont);
        object ExecuteScalar(string ProcedureName, params IDbDataParameter[] commandParameters);
        UpdateResults ExecuteStoredProcedure(string ProcedureName, params IDbDataParameter[] commandParameters);
        DataSet ExtraDataSet(ISasControls controlObject, long PrimaryKey);
        DataSet ExtraDataSet(ISasControls controlObject, string ID);
        UpdateResults DeleteQuestion(ISasForms SasBaseForm, ISasControls controlObject, DataRow dr);
        /// <summary>
        /// Dispose is declared on this interface rather than inherited from IDisposable. Callers
        /// holding an IBusiness must therefore call it explicitly, and a using statement on an
        /// IBusiness-typed variable does not compile.
        /// </summary>
        void Dispose();
        SU.Fields[] FieldAlias(ISasControls controlObject, SU.Fields FieldName, DataRow dr);
        object FieldAliasValue(ISasControls controlObject, SU.Fields FieldName, DataRow dr);
        DataSet FormInformation(string FormName, bool GetCategories);
        SU.LookUpValues.PermissionTypes FormPermission(DataSet ds, SU.LookUpValues.Modules FormModule, SU.FormTypes FormType);
        /// <summary>
        /// This overload adds a FormPermission typed as object, so any value, including null, can
        /// be passed.
        /// </summary>
        bool FormRights(string FormAction, SU.LookUpValues.PermissionTypes ModulePermission, object FormPermission);
        bool FormRights(string FormAction, SU.LookUpValues.PermissionTypes Permission);
        DataSet GetDataSetAsync(string ProcedureName, params IDbDataParameter[] CommandParameters);
        DataRow GetDataRow(string ProcedureName);
        DataRow GetDataRow(string ProcedureName, string ParameterName, object Parameter);
        DataRow GetDataRow(string ProcedureName, params IDbDataParameter[] CommandParameters);
        /// <summary>
        /// A call with only a procedure name binds to this overload, not to the params one below.
        /// C# prefers a method that applies without expanding a params array, and GetDataRow and
        /// GetDataView resolve the same way.
        /// </summary>
        DataSet GetDataSet(string ProcedureName);
        DataSet GetDataSet(string ProcedureName, string ParameterName, object Parameter);
        DataSet GetDataSet(string ProcedureName, params IDbDataParameter[] CommandParameters);
        /// <summary>
        /// This is the only GetDataSet overload with an explicit CommandType. It takes a plain
        /// array rather than params, so callers must build the array themselves.
        /// </summary>
        DataSet GetDataSet(string ProcedureName, IDbDataParameter[] CommandParameters, CommandType commandType);
        DataView GetDataView(string ProcedureName);
        DataView GetDataView(string ProcedureName, string ParameterName, object Parameter);
        DataView GetDataView(string ProcedureName, params System.Data.IDbDataParameter[] parameterValues);
        DataSet GetEmptyDataset(ISasForms SasBaseForm, ISasControls SuDataControl);
        DataRow LookUpValuesLookUp(string LookUpValue, string LookUpListDescription);
        DataView MainDataView(ISasForms SasBaseForm, ISasControls SuDataControl, bool FullSearch);
        DataView MainDataView(string ProcedureName, long lngBatchKey);
        /// <summary>
        /// This overload adds the field that names the batch key; the two-argument form above
        /// leaves that choice to the implementation.
        /// </summary>
        DataView MainDataView(string ProcedureName, long lngBatchKey, SU.Fields BatchKeyName);
        /// <summary>
        /// The parameters are a plain array, not params, so even a call with no parameters must
        /// pass an array or null.
        /// </summary>
        DataView MainDataView(string ProcedureName, IDbDataParameter[] commandParameters);
        /// <summary>
        /// EditDataRow and EditDataSet are by ref, so the chosen row and its set can come back
        /// through the caller's variables. The other arguments match settings that ISasForms
        /// exposes as properties, which the two-argument overload below receives as a form.
        /// </summary>
        SearchSelection MainSearchScreen(ref DataRow EditDataRow, ref DataSet EditDataSet, string SelectProcedure, string SearchProc, string SearchCaption, DataView SearchDataView, bool SearchAddIfEmpty, bool SearchButtonEdit, bool SearchButtonAdd, string SortString, IDbDataParameter[] Parameters, ColumnFilter[] columnFilters, ColumnSort[] columnSorts, ISasForms SasForm1);
        SearchSelection MainSearchScreen(ISasForms SasBaseForm, ISasControls SuDataControl);
        IDbDataParameter[] MainSelectParameters(ISasForms SasBaseForm, long lngPrimaryKey);
        /// <summary>
        /// MainDataView is a ref parameter marked Optional. The other three have defaults, so
        /// MergeDataSet is null and BatchKey and Amount are zero when left out.
        /// </summary>
        DataView MergedDataView(SU.Tables TableName, [System.Runtime.InteropServices.Optional] ref DataView MainDataView, DataSet MergeDataSet = null, long BatchKey = 0, decimal Amount = 0);
        DataView MergedDataView(string TableName, [System.Runtime.InteropServices.Optional] ref DataView MainDataView, DataSet MergeDataSet = null, long BatchKey = 0, decimal Amount = 0);
        DataView MergedDataView(ISasControls GridControl);
        bool OptionalField(ISasControls GridControl, Infragistics.Win.UltraWinGrid.UltraGridColumn GridColumn);
        bool RequiredField(ISasControls GridControl, Infragistics.Win.UltraWinGrid.UltraGridColumn GridColumn);
        UpdateResults RunQuery(string SQL);
        void SaveAdditionalValues(ISasControls EntryControl, DataRow drExtraValues);
        UpdateResults SaveDataset(ref DataSet ds);
        UpdateResults SaveDataset(ISasForms SasBaseForm, ISasControls SuDataControl);
        UpdateResults SaveDataset(string ProcedureName, ref DataSet ds);
        /// <summary>
        /// dr defaults to null, so a call to SaveDataset with only a control binds here.
        /// </summary>
        UpdateResults SaveDataset(ISasControls GridControl, DataRow dr = null);
        ColumnFilter[] SearchColumnFilters(ref ISasControls GridControl, ref Infragistics.Win.UltraWinGrid.UltraGridCell suGridCell, string ColumnKey);
        ColumnFilter[] SearchColumnFilters(ISasControls SasControl, bool IgnoreSaved);
        DataSet ScreenSettings(string FormName);
        /// <summary>
        /// Splitters are keyed by string, and each ISuSplitter exposes its distance and whether it
        /// has moved. The string overload above returns settings as a DataSet, while this one
        /// returns UpdateResults.
        /// </summary>
        UpdateResults ScreenSettings(ISasForms SasBaseForm, System.Collections.Generic.Dictionary<string, ISuSplitter> Splitters);
        DataView SearchDataView(ISasControls Control, string ColumnKey, bool FullSearch);
        DataView SearchDataView(ISasControls Control, string ColumnKey, string ParentColumnKey, bool FullSearch);
        DataView SearchDataView(ISasControls Control, Infragistics.Win.UltraWinGrid.UltraGridCell suGridCell, string ColumnKey, bool FullSearch);
        SearchSelection SearchScreen(ISasControls controlObject, ref DataView SearchDataView, ref DataRow ReturnedDataRow);
        SearchSelection SearchScreen(ISasControls GridControl, Infragistics.Win.UltraWinGrid.UltraGridCell GridCell, ref DataRow ReturnedDataRow);
        SearchSelection SearchScreen(ISasControls GridControl, Infragistics.Win.UltraWinGrid.UltraGridCell GridCell, ref DataView SearchDataView, ref DataRow ReturnedDataRow);
        void SetControlProperties(ISasControls EntryControl);
        void SetControlProperties(ISasControls EntryControl, DataRow dr);
        void SetControlProperties(ISasControls EntryControl, Infragistics.Win.UltraWinGrid.UltraCombo UltraCombo);
        void SetDefaultFonts(ref DataSet EditDataSet, string HeaderSectionName, ISasControls HeaderFontControl, ISasControls DetailFontControl);
        void SetGridRow(ISasControls GridControl, Infragistics.Win.UltraWinGrid.UltraGridRow GridRow);
        void SetMultiBandGrid(ISasControls GridControl, ISasControls objDataControl);
        /// <summary>
        /// The read and the update below use the same key pair of field name and module, and the
        /// value is a string in both directions.
        /// </summary>
        string SystemDataRead(string SystemFieldName, SU.LookUpValues.Modules ModuleLkUpKey);
        UpdateResults SystemDataUpdate(string SystemFieldName, SU.LookUpValues.Modules ModuleLkUpKey, string SystemFieldValue);
        UpdateResults SystemExceptionMessage(Exception ex, bool bSuppressDebugMessage);
        bool ValidateData(ISasControls EntryControl);
        bool ValidateData(ISasControls GridControl, Infragistics.Win.UltraWinGrid.UltraGridCell GridControlCell);
        bool ValidateData(ISasControls GridControl, Infragistics.Win.UltraWinGrid.ErrorEventArgs e);
        string[] ValidationColumn(ISasControls GridControl, Infragistics.Win.UltraWinGrid.UltraGridCell GridControlCell);
        bool ValidateEntityCells(ISasControls suGrid1);
        /// <summary>
        /// SectionHeight and SectionWidth are nullable and may be null, while the two vertical
        /// adjustments and every other argument must be given.
        /// </summary>
        DataRow WizardAddGroupRow(DataSet GridDataSet, string GroupByFieldName, string FriendlyGroupByFieldName, string SectionName, int Sequence, int Selection, SU.LookUpValues.SectionPropertys HeaderPropertyLkUpKey, SU.LookUpValues.SectionPropertys FooterPropertyLkUpKey, bool Summary, bool NewPage, decimal? SectionHeight, decimal? SectionWidth, decimal VerticalAdjustmentHeader, decimal VerticalAdjustmentFooter, SU.LookUpValues.SortOrders SortOrderLkUpKey, int WizardSectionKey);
    }
}
