' Builds the three stored-procedure commands that save wizard check-layout rows: one inserts, one
' updates and one deletes. A single method creates all three on the caller's connection and
' transaction and returns them through its ByRef arguments. Most parameters carry a SourceColumn
' and a DataRowVersion, and those settings only take effect when a data adapter runs the commands
' row by row, copying each row's values into the parameters. Parameter names, source columns and
' procedure names all come from SU enumeration member names. Table columns, procedure parameters
' and stored procedure names must therefore match those members exactly.
Imports System.Data.SqlClient
Imports JalnoRen
Imports NortaNix
Imports JalnoRen.Data
Imports JalnoRen.Interfaces
Imports SasBaseClasses

Partial Public Class SasBusiness
	Implements IBusiness
#Region "Wizard Check Details"

  ''' <summary>
  ''' Each ByRef command argument receives a new command object, so anything the caller held in
  ''' those variables is replaced rather than added to, and parameters never pile up across repeated
  ''' calls. intWizardKey is fixed into the insert command only; the update and delete commands read
  ''' the key from each row instead. cnMain and trans are read but not reassigned, so the caller
  ''' must have both ready before calling.
  ''' </summary>
  Protected Sub suWizardCheckDetailsCommands(ByRef comInsert As SqlClient.SqlCommand, _
                                             ByRef comUpdate As SqlClient.SqlCommand, _
                                             ByRef comDelete As SqlClient.SqlCommand, _
                                             ByRef trans As SqlTransaction, _
                                             ByRef cnMain As SqlConnection, _
                                             ByVal intWizardKey As Integer)

		' All three commands are created before any is configured. The With blocks below give them
		' the same cnMain and trans, so an adapter pass that inserts, updates and deletes rows
		' does all of that work inside one transaction.
		comInsert = New SqlClient.SqlCommand
		comUpdate = New SqlClient.SqlCommand
    comDelete = New SqlClient.SqlCommand

    ' The insert command declares every layout field but no ErrorCode, no DateADDED and no
    ' Original_ values. A newly added row has no Original version, so Original_ parameters belong
    ' only on the update and delete commands.
    With comInsert
      ' The connection and transaction objects are stored on the command now. If the caller later
      ' starts another transaction on cnMain, these commands still point at this trans object
      ' until they are reassigned.
      .Connection = cnMain
      .Transaction = trans
      .CommandType = CommandType.StoredProcedure
      ' NameOf yields only the last identifier, so the command text is the bare member name of
      ' SU.Procedures.Insert. Renaming that enum member changes which stored procedure the
      ' database is asked to run.
      .CommandText = NameOf(SU.Procedures.Insert)
      ' The return-value parameter has no source column, so the adapter never copies it into a
      ' row. After each execution it holds the integer that the stored procedure returned, and the
      ' caller can read it from this command's Parameters collection.
      .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.ReturnValue, False, CType(0, System.Byte), CType(0, System.Byte), "", DataRowVersion.Current, Nothing))
      ' Unlike every other data parameter in this method, WizardKey is built with a fixed value
      ' and no SourceColumn, so the adapter never overwrites it from the row. For example, with
      ' intWizardKey = 42, each inserted row is sent with @WizardKey = 42, whatever the row's own
      ' WizardKey column holds. The SQL type is inferred from the Integer value.
      .Parameters.Add(New SqlParameter("@" & SU.Fields.WizardKey.ToString, intWizardKey))
      ' From here on, each parameter is named "@" plus an SU.Fields member name, and its
      ' SourceColumn is that same name with DataRowVersion.Current. At execution the adapter
      ' copies the row's present value into the parameter, and the Nothing initial value is only a
      ' placeholder replaced per row. Each such name must match a column of the table being saved.
      .Parameters.Add(New SqlParameter("@" & SU.Fields.OrderNumber.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, CType(0, System.Byte), CType(0, System.Byte), SU.Fields.OrderNumber.ToString, DataRowVersion.Current, Nothing))
      .Parameters.Add(New SqlParameter("@" & SU.Fields.ControlKey.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, CType(0, System.Byte), CType(0, System.Byte), SU.Fields.ControlKey.ToString, DataRowVersion.Current, Nothing))
      ' The main check text position and its font size and width are sent as Decimal. The update
      ' block below repeats this list with the same types, so a field added to or removed from one
      ' block must be changed in the other as well.
      .Parameters.Add(New SqlParameter("@" & SU.Fields.CheckTextLeft.ToString, SqlDbType.Decimal, 4, ParameterDirection.Input, False, CType(0, System.Byte), CType(0, System.Byte), SU.Fields.CheckTextLeft.ToString, DataRowVersion.Current, Nothing))
      .Parameters.Add(New SqlParameter("@" & SU.Fields.CheckTextTop.ToString, SqlDbType.Decimal, 4, ParameterDirection.Input, False, CType(0, System.Byte), CType(0, System.Byte), SU.Fields.CheckTextTop.ToString, DataRowVersion.Current, Nothing))
      .Parameters.Add(New SqlParameter("@" & SU.Fields.CheckFontSize.ToString, SqlDbType.Decimal, 4, ParameterDirection.Input, False, CType(0, System.Byte), CType(0, System.Byte), SU.Fields.CheckFontSize.ToString, DataRowVersion.Current, Nothing))
      .Parameters.Add(New SqlParameter("@" & SU.Fields.CheckFontWidth.ToString, SqlDbType.Decimal, 4, ParameterDirection.Input, False, CType(0, System.Byte), CType(0, System.Byte), SU.Fields.CheckFontWidth.ToString, DataRowVersion.Current, Nothing))

      ' The second check text set has a left, a top and a font size but no width field, unlike the
      ' first set. Each value is still read from the row column of the same name.
      .Parameters.Add(New SqlParameter("@" & SU.Fields.CheckTextLeft2.ToString, SqlDbType.Decimal, 4, ParameterDirection.Input, False, CType(0, System.Byte), CType(0, System.Byte), SU.Fields.CheckTextLeft2.ToString, DataRowVersion.Current, Nothing))
      .Parameters.Add(New SqlParameter("@" & SU.Fields.CheckTextTop2.ToString, SqlDbType.Decimal, 4, ParameterDirection.Input, False, CType(0, System.Byte), CType(0, System.Byte), SU.Fields.CheckTextTop2.ToString, DataRowVersion.Current, Nothing))
      .Parameters.Add(New SqlParameter("@" & SU.Fields.CheckFontSize2.ToString, SqlDbType.Decimal, 4, ParameterDirection.Input, False, CType(0, System.Byte), CType(0, System.Byte), SU.Fields.CheckFontSize2.ToString, DataRowVersion.Current, Nothing))
      .Parameters.Add(New SqlParameter("@" & SU.Fields.BottomLeft.ToString, SqlDbType.Decimal, 4, ParameterDirection.Input, False, CType(0, System.Byte), CType(0, System.Byte), SU.Fields.BottomLeft.ToString, DataRowVersion.Current, Nothing))
      .Parameters.Add(New SqlParameter("@" & SU.Fields.BottomTop.ToString, SqlDbType.Decimal, 4, ParameterDirection.Input, False, CType(0, System.Byte), CType(0, System.Byte), SU.Fields.BottomTop.ToString, DataRowVersion.Current, Nothing))
      .Parameters.Add(New SqlParameter("@" & SU.Fields.BottomFontSize.ToString, SqlDbType.Decimal, 4, ParameterDirection.Input, False, CType(0, System.Byte), CType(0, System.Byte), SU.Fields.BottomFontSize.ToString, DataRowVersion.Current, Nothing))
      ' Bit parameters take a row's Boolean column, and a True value is sent as 1 and a False
      ' value as 0. A DBNull in the row goes to the procedure as NULL rather than as 0.
      .Parameters.Add(New SqlParameter("@" & SU.Fields.UseBottomCheckFont.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, System.Byte), CType(0, System.Byte), SU.Fields.UseBottomCheckFont.ToString, DataRowVersion.Current, Nothing))

      ' Each of the two custom text blocks has a Left/Top pair, then its text, then its own font
      ' size and width, all mapped by matching column names.
      .Parameters.Add(New SqlParameter("@" & SU.Fields.CustomText1Left.ToString, SqlDbType.Decimal, 4, ParameterDirection.Input, False, CType(0, System.Byte), CType(0, System.Byte), SU.Fields.CustomText1Left.ToString, DataRowVersion.Current, Nothing))
      .Parameters.Add(New SqlParameter("@" & SU.Fields.CustomText1Top.ToString, SqlDbType.Decimal, 4, ParameterDirection.Input, False, CType(0, System.Byte), CType(0, System.Byte), SU.Fields.CustomText1Top.ToString, DataRowVersion.Current, Nothing))
      .Parameters.Add(New SqlParameter("@" & SU.Fields.CustomText2Left.ToString, SqlDbType.Decimal, 4, ParameterDirection.Input, False, CType(0, System.Byte), CType(0, System.Byte), SU.Fields.CustomText2Left.ToString, DataRowVersion.Current, Nothing))
      .Parameters.Add(New SqlParameter("@" & SU.Fields.CustomText2Top.ToString, SqlDbType.Decimal, 4, ParameterDirection.Input, False, CType(0, System.Byte), CType(0, System.Byte), SU.Fields.CustomText2Top.ToString, DataRowVersion.Current, Nothing))
      ' Both custom texts are declared VarChar with a size of 150, so SqlClient sends at most 150
      ' characters of each. A longer string in the row is cut to that length before it reaches the
      ' procedure.
      .Parameters.Add(New SqlParameter("@" & SU.Fields.CustomText1.ToString, SqlDbType.VarChar, 150, ParameterDirection.Input, False, CType(0, System.Byte), CType(0, System.Byte), SU.Fields.CustomText1.ToString, DataRowVersion.Current, Nothing))
      .Parameters.Add(New SqlParameter("@" & SU.Fields.CustomText2.ToString, SqlDbType.VarChar, 150, ParameterDirection.Input, False, CType(0, System.Byte), CType(0, System.Byte), SU.Fields.CustomText2.ToString, DataRowVersion.Current, Nothing))
      .Parameters.Add(New SqlParameter("@" & SU.Fields.CustomText1FontSize.ToString, SqlDbType.Decimal, 4, ParameterDirection.Input, False, CType(0, System.Byte), CType(0, System.Byte), SU.Fields.CustomText1FontSize.ToString, DataRowVersion.Current, Nothing))
      .Parameters.Add(New SqlParameter("@" & SU.Fields.CustomText1FontWidth.ToString, SqlDbType.Decimal, 4, ParameterDirection.Input, False, CType(0, System.Byte), CType(0, System.Byte), SU.Fields.CustomText1FontWidth.ToString, DataRowVersion.Current, Nothing))
      .Parameters.Add(New SqlParameter("@" & SU.Fields.CustomText2FontSize.ToString, SqlDbType.Decimal, 4, ParameterDirection.Input, False, CType(0, System.Byte), CType(0, System.Byte), SU.Fields.CustomText2FontSize.ToString, DataRowVersion.Current, Nothing))
      .Parameters.Add(New SqlParameter("@" & SU.Fields.CustomText2FontWidth.ToString, SqlDbType.Decimal, 4, ParameterDirection.Input, False, CType(0, System.Byte), CType(0, System.Byte), SU.Fields.CustomText2FontWidth.ToString, DataRowVersion.Current, Nothing))

      ' RotateFontSize stays Decimal, but the two rotated-text coordinates below are declared
      ' Real. Their values therefore travel as single-precision floats, and they can lose digits
      ' that the Decimal fields keep.
      .Parameters.Add(New SqlParameter("@" & SU.Fields.RotateFontSize.ToString, SqlDbType.Decimal, 4, ParameterDirection.Input, False, CType(0, System.Byte), CType(0, System.Byte), SU.Fields.RotateFontSize.ToString, DataRowVersion.Current, Nothing))
      .Parameters.Add(New SqlParameter("@" & SU.Fields.RotateTextLeft.ToString, SqlDbType.Real, 7, ParameterDirection.Input, False, CType(0, System.Byte), CType(0, System.Byte), SU.Fields.RotateTextLeft.ToString, DataRowVersion.Current, Nothing))
      .Parameters.Add(New SqlParameter("@" & SU.Fields.RotateTextTop.ToString, SqlDbType.Real, 7, ParameterDirection.Input, False, CType(0, System.Byte), CType(0, System.Byte), SU.Fields.RotateTextTop.ToString, DataRowVersion.Current, Nothing))
      ' The logo position and size follow the same Decimal pattern as the text positions.
      .Parameters.Add(New SqlParameter("@" & SU.Fields.LogoLeft.ToString, SqlDbType.Decimal, 4, ParameterDirection.Input, False, CType(0, System.Byte), CType(0, System.Byte), SU.Fields.LogoLeft.ToString, DataRowVersion.Current, Nothing))
      .Parameters.Add(New SqlParameter("@" & SU.Fields.LogoTop.ToString, SqlDbType.Decimal, 4, ParameterDirection.Input, False, CType(0, System.Byte), CType(0, System.Byte), SU.Fields.LogoTop.ToString, DataRowVersion.Current, Nothing))
      .Parameters.Add(New SqlParameter("@" & SU.Fields.LogoSize.ToString, SqlDbType.Decimal, 4, ParameterDirection.Input, False, CType(0, System.Byte), CType(0, System.Byte), SU.Fields.LogoSize.ToString, DataRowVersion.Current, Nothing))

      ' The remaining row options are Bit flags, TinyInt font choices and Int keys. Each is copied
      ' from the row column of the same name at execution time.
      .Parameters.Add(New SqlParameter("@" & SU.Fields.ConsolidateToAccount.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, System.Byte), CType(0, System.Byte), SU.Fields.ConsolidateToAccount.ToString, DataRowVersion.Current, Nothing))
      .Parameters.Add(New SqlParameter("@" & SU.Fields.NextOnNewPage.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, System.Byte), CType(0, System.Byte), SU.Fields.NextOnNewPage.ToString, DataRowVersion.Current, Nothing))
      ' LabelFont and DataFont are TinyInt, which holds only 0 through 255. A row value outside
      ' that range fails conversion when the command executes; it is not clipped to fit.
      .Parameters.Add(New SqlParameter("@" & SU.Fields.LabelFont.ToString, SqlDbType.TinyInt, 3, ParameterDirection.Input, False, CType(0, System.Byte), CType(0, System.Byte), SU.Fields.LabelFont.ToString, DataRowVersion.Current, Nothing))
      .Parameters.Add(New SqlParameter("@" & SU.Fields.DataFont.ToString, SqlDbType.TinyInt, 3, ParameterDirection.Input, False, CType(0, System.Byte), CType(0, System.Byte), SU.Fields.DataFont.ToString, DataRowVersion.Current, Nothing))
      .Parameters.Add(New SqlParameter("@" & SU.Fields.ReprintAlways.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, System.Byte), CType(0, System.Byte), SU.Fields.ReprintAlways.ToString, DataRowVersion.Current, Nothing))
      .Parameters.Add(New SqlParameter("@" & SU.Fields.IsoReversal.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, System.Byte), CType(0, System.Byte), SU.Fields.IsoReversal.ToString, DataRowVersion.Current, Nothing))
      ' IsoMerchantKey, OutsideProcessorKey and BankServiceKey are Int parameters filled from the
      ' row, and a DBNull in any of them reaches the procedure as NULL.
      .Parameters.Add(New SqlParameter("@" & SU.Fields.IsoMerchantKey.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, CType(0, System.Byte), CType(0, System.Byte), SU.Fields.IsoMerchantKey.ToString, DataRowVersion.Current, Nothing))
      .Parameters.Add(New SqlParameter("@" & SU.Fields.OutsideProcessorKey.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, CType(0, System.Byte), CType(0, System.Byte), SU.Fields.OutsideProcessorKey.ToString, DataRowVersion.Current, Nothing))
      .Parameters.Add(New SqlParameter("@" & SU.Fields.BankServiceKey.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, CType(0, System.Byte), CType(0, System.Byte), SU.Fields.BankServiceKey.ToString, DataRowVersion.Current, Nothing))
      .Parameters.Add(New SqlParameter("@" & SU.Fields.AddFeesToAmount.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, System.Byte), CType(0, System.Byte), SU.Fields.AddFeesToAmount.ToString, DataRowVersion.Current, Nothing))
      .Parameters.Add(New SqlParameter("@" & SU.Fields.PrintSelectionOption.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, System.Byte), CType(0, System.Byte), SU.Fields.PrintSelectionOption.ToString, DataRowVersion.Current, Nothing))
      .Parameters.Add(New SqlParameter("@" & SU.Fields.UseCheckController.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, System.Byte), CType(0, System.Byte), SU.Fields.UseCheckController.ToString, DataRowVersion.Current, Nothing))
      ' CurrentUserKey has no source column. Its value is read from
      ' NortaNix.SystemSettings.CurrentUserKey once, while the commands are built, and not each
      ' time a row is saved. If that setting changes later, commands that were already built keep
      ' sending the earlier key.
      .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, CType(0, System.Byte), CType(0, System.Byte), "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
    End With

    ' The update command repeats the insert field list and its types one for one. Its WizardKey,
    ' however, is mapped to the row's own column instead of the fixed intWizardKey, so each row is
    ' updated under the key it carries.
    With comUpdate
      .Connection = cnMain
      .Transaction = trans
      .CommandType = CommandType.StoredProcedure
      ' As with insert, NameOf supplies only the bare member name, so this runs the procedure
      ' named after SU.Procedures.Update.
      .CommandText = NameOf(SU.Procedures.Update)
      ' After each row is updated, the return value of the Update procedure is available here for
      ' the caller to inspect.
      .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.ReturnValue, False, CType(0, System.Byte), CType(0, System.Byte), "", DataRowVersion.Current, Nothing))
      .Parameters.Add(New SqlParameter("@" & SU.Fields.WizardKey.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, CType(0, System.Byte), CType(0, System.Byte), SU.Fields.WizardKey.ToString, DataRowVersion.Current, Nothing))
      .Parameters.Add(New SqlParameter("@" & SU.Fields.OrderNumber.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, CType(0, System.Byte), CType(0, System.Byte), SU.Fields.OrderNumber.ToString, DataRowVersion.Current, Nothing))
      .Parameters.Add(New SqlParameter("@" & SU.Fields.ControlKey.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, CType(0, System.Byte), CType(0, System.Byte), SU.Fields.ControlKey.ToString, DataRowVersion.Current, Nothing))
      .Parameters.Add(New SqlParameter("@" & SU.Fields.CheckTextLeft.ToString, SqlDbType.Decimal, 4, ParameterDirection.Input, False, CType(0, System.Byte), CType(0, System.Byte), SU.Fields.CheckTextLeft.ToString, DataRowVersion.Current, Nothing))
      .Parameters.Add(New SqlParameter("@" & SU.Fields.CheckTextTop.ToString, SqlDbType.Decimal, 4, ParameterDirection.Input, False, CType(0, System.Byte), CType(0, System.Byte), SU.Fields.CheckTextTop.ToString, DataRowVersion.Current, Nothing))
      .Parameters.Add(New SqlParameter("@" & SU.Fields.CheckFontSize.ToString, SqlDbType.Decimal, 4, ParameterDirection.Input, False, CType(0, System.Byte), CType(0, System.Byte), SU.Fields.CheckFontSize.ToString, DataRowVersion.Current, Nothing))
      .Parameters.Add(New SqlParameter("@" & SU.Fields.CheckFontWidth.ToString, SqlDbType.Decimal, 4, ParameterDirection.Input, False, CType(0, System.Byte), CType(0, System.Byte), SU.Fields.CheckFontWidth.ToString, DataRowVersion.Current, Nothing))

      .Parameters.Add(New SqlParameter("@" & SU.Fields.CheckTextLeft2.ToString, SqlDbType.Decimal, 4, ParameterDirection.Input, False, CType(0, System.Byte), CType(0, System.Byte), SU.Fields.CheckTextLeft2.ToString, DataRowVersion.Current, Nothing))
      .Parameters.Add(New SqlParameter("@" & SU.Fields.CheckTextTop2.ToString, SqlDbType.Decimal, 4, ParameterDirection.Input, False, CType(0, System.Byte), CType(0, System.Byte), SU.Fields.CheckTextTop2.ToString, DataRowVersion.Current, Nothing))
      .Parameters.Add(New SqlParameter("@" & SU.Fields.CheckFontSize2.ToString, SqlDbType.Decimal, 4, ParameterDirection.Input, False, CType(0, System.Byte), CType(0, System.Byte), SU.Fields.CheckFontSize2.ToString, DataRowVersion.Current, Nothing))
      .Parameters.Add(New SqlParameter("@" & SU.Fields.BottomLeft.ToString, SqlDbType.Decimal, 4, ParameterDirection.Input, False, CType(0, System.Byte), CType(0, System.Byte), SU.Fields.BottomLeft.ToString, DataRowVersion.Current, Nothing))
      .Parameters.Add(New SqlParameter("@" & SU.Fields.BottomTop.ToString, SqlDbType.Decimal, 4, ParameterDirection.Input, False, CType(0, System.Byte), CType(0, System.Byte), SU.Fields.BottomTop.ToString, DataRowVersion.Current, Nothing))
      .Parameters.Add(New SqlParameter("@" & SU.Fields.BottomFontSize.ToString, SqlDbType.Decimal, 4, ParameterDirection.Input, False, CType(0, System.Byte), CType(0, System.Byte), SU.Fields.BottomFontSize.ToString, DataRowVersion.Current, Nothing))
      .Parameters.Add(New SqlParameter("@" & SU.Fields.UseBottomCheckFont.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, System.Byte), CType(0, System.Byte), SU.Fields.UseBottomCheckFont.ToString, DataRowVersion.Current, Nothing))

      .Parameters.Add(New SqlParameter("@" & SU.Fields.CustomText1Left.ToString, SqlDbType.Decimal, 4, ParameterDirection.Input, False, CType(0, System.Byte), CType(0, System.Byte), SU.Fields.CustomText1Left.ToString, DataRowVersion.Current, Nothing))
      .Parameters.Add(New SqlParameter("@" & SU.Fields.CustomText1Top.ToString, SqlDbType.Decimal, 4, ParameterDirection.Input, False, CType(0, System.Byte), CType(0, System.Byte), SU.Fields.CustomText1Top.ToString, DataRowVersion.Current, Nothing))
      .Parameters.Add(New SqlParameter("@" & SU.Fields.CustomText2Left.ToString, SqlDbType.Decimal, 4, ParameterDirection.Input, False, CType(0, System.Byte), CType(0, System.Byte), SU.Fields.CustomText2Left.ToString, DataRowVersion.Current, Nothing))
      .Parameters.Add(New SqlParameter("@" & SU.Fields.CustomText2Top.ToString, SqlDbType.Decimal, 4, ParameterDirection.Input, False, CType(0, System.Byte), CType(0, System.Byte), SU.Fields.CustomText2Top.ToString, DataRowVersion.Current, Nothing))
      .Parameters.Add(New SqlParameter("@" & SU.Fields.CustomText1.ToString, SqlDbType.VarChar, 150, ParameterDirection.Input, False, CType(0, System.Byte), CType(0, System.Byte), SU.Fields.CustomText1.ToString, DataRowVersion.Current, Nothing))
      .Parameters.Add(New SqlParameter("@" & SU.Fields.CustomText2.ToString, SqlDbType.VarChar, 150, ParameterDirection.Input, False, CType(0, System.Byte), CType(0, System.Byte), SU.Fields.CustomText2.ToString, DataRowVersion.Current, Nothing))
      .Parameters.Add(New SqlParameter("@" & SU.Fields.CustomText1FontSize.ToString, SqlDbType.Decimal, 4, ParameterDirection.Input, False, CType(0, System.Byte), CType(0, System.Byte), SU.Fields.CustomText1FontSize.ToString, DataRowVersion.Current, Nothing))
      .Parameters.Add(New SqlParameter("@" & SU.Fields.CustomText1FontWidth.ToString, SqlDbType.Decimal, 4, ParameterDirection.Input, False, CType(0, System.Byte), CType(0, System.Byte), SU.Fields.CustomText1FontWidth.ToString, DataRowVersion.Current, Nothing))
      .Parameters.Add(New SqlParameter("@" & SU.Fields.CustomText2FontSize.ToString, SqlDbType.Decimal, 4, ParameterDirection.Input, False, CType(0, System.Byte), CType(0, System.Byte), SU.Fields.CustomText2FontSize.ToString, DataRowVersion.Current, Nothing))
      .Parameters.Add(New SqlParameter("@" & SU.Fields.CustomText2FontWidth.ToString, SqlDbType.Decimal, 4, ParameterDirection.Input, False, CType(0, System.Byte), CType(0, System.Byte), SU.Fields.CustomText2FontWidth.ToString, DataRowVersion.Current, Nothing))

      .Parameters.Add(New SqlParameter("@" & SU.Fields.RotateFontSize.ToString, SqlDbType.Decimal, 4, ParameterDirection.Input, False, CType(0, System.Byte), CType(0, System.Byte), SU.Fields.RotateFontSize.ToString, DataRowVersion.Current, Nothing))
      .Parameters.Add(New SqlParameter("@" & SU.Fields.RotateTextLeft.ToString, SqlDbType.Real, 7, ParameterDirection.Input, False, CType(0, System.Byte), CType(0, System.Byte), SU.Fields.RotateTextLeft.ToString, DataRowVersion.Current, Nothing))
      .Parameters.Add(New SqlParameter("@" & SU.Fields.RotateTextTop.ToString, SqlDbType.Real, 7, ParameterDirection.Input, False, CType(0, System.Byte), CType(0, System.Byte), SU.Fields.RotateTextTop.ToString, DataRowVersion.Current, Nothing))
      .Parameters.Add(New SqlParameter("@" & SU.Fields.LogoLeft.ToString, SqlDbType.Decimal, 4, ParameterDirection.Input, False, CType(0, System.Byte), CType(0, System.Byte), SU.Fields.LogoLeft.ToString, DataRowVersion.Current, Nothing))
      .Parameters.Add(New SqlParameter("@" & SU.Fields.LogoTop.ToString, SqlDbType.Decimal, 4, ParameterDirection.Input, False, CType(0, System.Byte), CType(0, System.Byte), SU.Fields.LogoTop.ToString, DataRowVersion.Current, Nothing))
      .Parameters.Add(New SqlParameter("@" & SU.Fields.LogoSize.ToString, SqlDbType.Decimal, 4, ParameterDirection.Input, False, CType(0, System.Byte), CType(0, System.Byte), SU.Fields.LogoSize.ToString, DataRowVersion.Current, Nothing))

      .Parameters.Add(New SqlParameter("@" & SU.Fields.ConsolidateToAccount.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, System.Byte), CType(0, System.Byte), SU.Fields.ConsolidateToAccount.ToString, DataRowVersion.Current, Nothing))
      .Parameters.Add(New SqlParameter("@" & SU.Fields.NextOnNewPage.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, System.Byte), CType(0, System.Byte), SU.Fields.NextOnNewPage.ToString, DataRowVersion.Current, Nothing))
      .Parameters.Add(New SqlParameter("@" & SU.Fields.LabelFont.ToString, SqlDbType.TinyInt, 3, ParameterDirection.Input, False, CType(0, System.Byte), CType(0, System.Byte), SU.Fields.LabelFont.ToString, DataRowVersion.Current, Nothing))
      .Parameters.Add(New SqlParameter("@" & SU.Fields.DataFont.ToString, SqlDbType.TinyInt, 3, ParameterDirection.Input, False, CType(0, System.Byte), CType(0, System.Byte), SU.Fields.DataFont.ToString, DataRowVersion.Current, Nothing))
      .Parameters.Add(New SqlParameter("@" & SU.Fields.ReprintAlways.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, System.Byte), CType(0, System.Byte), SU.Fields.ReprintAlways.ToString, DataRowVersion.Current, Nothing))
      .Parameters.Add(New SqlParameter("@" & SU.Fields.IsoReversal.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, System.Byte), CType(0, System.Byte), SU.Fields.IsoReversal.ToString, DataRowVersion.Current, Nothing))
      .Parameters.Add(New SqlParameter("@" & SU.Fields.IsoMerchantKey.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, CType(0, System.Byte), CType(0, System.Byte), SU.Fields.IsoMerchantKey.ToString, DataRowVersion.Current, Nothing))
      .Parameters.Add(New SqlParameter("@" & SU.Fields.OutsideProcessorKey.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, CType(0, System.Byte), CType(0, System.Byte), SU.Fields.OutsideProcessorKey.ToString, DataRowVersion.Current, Nothing))
      .Parameters.Add(New SqlParameter("@" & SU.Fields.BankServiceKey.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, CType(0, System.Byte), CType(0, System.Byte), SU.Fields.BankServiceKey.ToString, DataRowVersion.Current, Nothing))
      .Parameters.Add(New SqlParameter("@" & SU.Fields.AddFeesToAmount.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, System.Byte), CType(0, System.Byte), SU.Fields.AddFeesToAmount.ToString, DataRowVersion.Current, Nothing))
      .Parameters.Add(New SqlParameter("@" & SU.Fields.PrintSelectionOption.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, System.Byte), CType(0, System.Byte), SU.Fields.PrintSelectionOption.ToString, DataRowVersion.Current, Nothing))
      .Parameters.Add(New SqlParameter("@" & SU.Fields.UseCheckController.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, System.Byte), CType(0, System.Byte), SU.Fields.UseCheckController.ToString, DataRowVersion.Current, Nothing))

      ' The two Original_ parameters use DataRowVersion.Original. They receive the values as they
      ' were when the row was loaded or last accepted, not any edit made since. ErrorCode and
      ' DateADDED appear only in this form, so an edited ErrorCode or DateADDED in a row is never
      ' sent as a new value by this command.
      .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.ErrorCode.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, CType(0, System.Byte), CType(0, System.Byte), SU.Fields.ErrorCode.ToString, DataRowVersion.Original, Nothing))
      ' DateADDED is declared SmallDateTime in this command, and its value is taken from the row's
      ' Original version like ErrorCode above.
      .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.DateADDED.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, System.Byte), CType(0, System.Byte), SU.Fields.DateADDED.ToString, DataRowVersion.Original, Nothing))

      ' As in the insert command, the user key is captured when this method runs, not when the row
      ' is written.
      .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, CType(0, System.Byte), CType(0, System.Byte), "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
    End With

    ' The delete command sends only the row key, the two original-version values and the user key,
    ' with no layout fields, because the procedure needs nothing beyond those to identify the row.
    With comDelete
      .Connection = cnMain
      .Transaction = trans
      .CommandType = CommandType.StoredProcedure
      ' The command text is again the bare member name, here SU.Procedures.Delete.
      .CommandText = NameOf(SU.Procedures.Delete)
      .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
      ' WizardKey is taken from the row's WizardKey column rather than from intWizardKey, so the
      ' key passed to the procedure is the row's own.
      .Parameters.Add(New SqlParameter("@" & SU.Fields.WizardKey.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.WizardKey.ToString, DataRowVersion.Current, Nothing))
      ' The original ErrorCode is passed exactly as in the update command, from the row's Original
      ' version.
      .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.ErrorCode.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ErrorCode.ToString, DataRowVersion.Original, Nothing))
      ' In this command the original DateADDED is declared DateTime with a size of 23, separately
      ' from the SmallDateTime declaration in the update command. A change to how this field is
      ' sent must therefore be made in both places.
      .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.DateADDED.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.DateADDED.ToString, DataRowVersion.Original, Nothing))
      ' The user key is fixed at build time here too, matching the insert and update commands.
      .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
    End With

  End Sub

#End Region
End Class
