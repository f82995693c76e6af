' Fills WPF combo boxes with option lists for the current model, and sets the product image and
' velocity label the view shows. Each UpdateCbo method can bind the combo's SelectedValue to a
' view-model property and seed it from a row's Default column. It then loads a DataTable from its
' matching loader, shows it through a CollectionViewSource, and stores the combo in a shared field
' such as cboHeight or cboWidth. Width rows depend on the height combo's selected row, and plenum
' inlet rows on cboSlotNumber, so those combos must be filled and selected first. The current item
' of ModelViewSource supplies the model ID, ZenrodorModel, ProductClass and image file used
' throughout.
Imports GalaSoft.MvvmLight
Imports System.Data.OleDb
Imports System.ComponentModel
Imports System.Windows.Data
Imports System.Windows.Documents
Imports System.Windows
Imports System.Windows.Threading
Imports System.Text
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.ObjectModel
Imports System.Windows.Controls
Imports System.Windows.Media.Imaging
Imports System.IO
Imports SpreadsheetGear
Imports GalaSoft.MvvmLight.Messaging

Partial Public Class GRDPerformanceViewModel
    Inherits ViewModelBase

#Region "Combo Box Declarations"
#End Region

#Region "TableAdapters"

#End Region

#Region "ComboBox Update Methods"

    ''' <summary>
    ''' Refills the width combo from rows that depend on the current height selection. It saves the
    ''' selected code first so the earlier choice can be reapplied after the list is rebuilt.
    ''' </summary>
    Private Sub UpdateCbo_IJ_EJ_Width(ByRef cbo As ComboBox, _
                                      Optional ByVal dr As DataRow = Nothing, _
                                      Optional ByVal sBoundProperty As String = "")
        If (cbo IsNot Nothing) Then
            ' remember the current selection so it can be restored after reloading
            Dim sSelectedCode As String = CStr(cbo.SelectedValue)
            Dim dt As New DataTable

            If (dr IsNot Nothing AndAlso Not String.IsNullOrEmpty(sBoundProperty)) Then
                sBoundProperty.ToUpper()
                Dim bnd As New Binding(sBoundProperty)
                cbo.SetBinding(ComboBox.SelectedValueProperty, bnd)
                ' The binding is attached before the property is set, so the combo picks up the
                ' row's Default value through the new binding.
                SetBoundProperty(sBoundProperty, SafeGet(dr("Default"), ""))
            End If

            dt = Get_IJ_EJ_Width()
            If dt.Rows.Count > 0 Then
                Dim cvs As New CollectionViewSource
                cvs.Source = dt
                cbo.ItemsSource = cvs.View
                cbo.SelectedValuePath = "Code"
                cbo.DisplayMemberPath = "Description"
                ' The first row is selected as a starting point; the saved code is applied after
                ' the list is loaded.
                cbo.SelectedIndex = 0
                ' The handler is attached only when a different combo is stored, so refreshing the
                ' same combo does not subscribe HandleWidthChanged a second time.
                If cbo IsNot cboWidth Then AddHandler cbo.SelectionChanged, AddressOf HandleWidthChanged
                cboWidth = cbo
            End If

            ' If the table came back empty, cboWidth was not reassigned, so this restore targets
            ' whichever combo was stored before.
            SelectComboOptionByCode(cboWidth, sSelectedCode)
        End If
    End Sub

    ''' <summary>
    ''' Fills the height combo with every height row and stores it in cboHeight. Get_IJ_EJ_Width
    ''' reads the selected row from cboHeight, so this must run before the width combo is refreshed.
    ''' </summary>
    Private Sub UpdateCbo_IJ_EJ_Height(ByRef cbo As ComboBox, _
                                       Optional ByVal dr As DataRow = Nothing, _
                                       Optional ByVal sBoundProperty As String = "")
        If (cbo IsNot Nothing) Then
            Dim dt As New DataTable

            If (dr IsNot Nothing AndAlso Not String.IsNullOrEmpty(sBoundProperty)) Then
                sBoundProperty.ToUpper()
                Dim bnd As New Binding(sBoundProperty)
                cbo.SetBinding(ComboBox.SelectedValueProperty, bnd)
                SetBoundProperty(sBoundProperty, SafeGet(dr("Default"), ""))
            End If

            dt = GetIJ_EJ_Height()
            If dt.Rows.Count > 0 Then
                Dim cvs As New CollectionViewSource
                cvs.Source = dt
                cbo.ItemsSource = cvs.View
                cbo.SelectedValuePath = "Code"
                cbo.DisplayMemberPath = "Description"
                cbo.SelectedIndex = 0
                AddHandler cbo.SelectionChanged, AddressOf HandleHeightChanged
                cboHeight = cbo
            End If
        End If
    End Sub

    ''' <summary>
    ''' Refills the plenum inlet size combo for the slot currently chosen in cboSlotNumber. It keeps
    ''' the earlier selection by code and attaches no change handler.
    ''' </summary>
    Private Sub UpdateCbo_SCD_PlenInletSize(ByRef cbo As ComboBox, _
                                            Optional ByVal dr As DataRow = Nothing, _
                                            Optional ByVal sBoundProperty As String = "")
        If (cbo IsNot Nothing) Then
            ' remember the current selection so it can be restored after reloading
            Dim sSelectedCode As String = CStr(cbo.SelectedValue)
            Dim dt As New DataTable

            If (dr IsNot Nothing AndAlso Not String.IsNullOrEmpty(sBoundProperty)) Then
                sBoundProperty.ToUpper()
                Dim bnd As New Binding(sBoundProperty)
                cbo.SetBinding(ComboBox.SelectedValueProperty, bnd)
                SetBoundProperty(sBoundProperty, SafeGet(dr("Default"), ""))
            End If

            dt = GetSCD_PlenInletSize()
            If dt.Rows.Count > 0 Then
                Dim cvs As New CollectionViewSource
                cvs.Source = dt
                cbo.ItemsSource = cvs.View
                cbo.SelectedValuePath = "Code"
                cbo.DisplayMemberPath = "Description"
                cbo.SelectedIndex = 0
                cboPlenumInletSize = cbo
            End If

            SelectComboOptionByCode(cbo, sSelectedCode)
        End If
    End Sub

    ''' <summary>
    ''' Refills the drum/louver size combo for the current model and keeps the earlier selection by
    ''' code. It also attaches HandleDrumLouverSizeChanged when rows were found.
    ''' </summary>
    Private Sub UpdateCbo_DBX_DrumLvrSize(ByRef cbo As ComboBox, _
                                          Optional ByVal dr As DataRow = Nothing, _
                                          Optional ByVal sBoundProperty As String = "")
        If (cbo IsNot Nothing) Then
            ' remember the current selection so it can be restored after reloading
            Dim sSelectedCode As String = CStr(cbo.SelectedValue)
            Dim dt As New DataTable

            If (dr IsNot Nothing AndAlso Not String.IsNullOrEmpty(sBoundProperty)) Then
                sBoundProperty.ToUpper()
                Dim bnd As New Binding(sBoundProperty)
                cbo.SetBinding(ComboBox.SelectedValueProperty, bnd)
                SetBoundProperty(sBoundProperty, SafeGet(dr("Default"), ""))
            End If

            dt = GetDBX_DrumLvrSize(cbo)
            If dt.Rows.Count > 0 Then
                Dim cvs As New CollectionViewSource
                cvs.Source = dt
                cbo.ItemsSource = cvs.View
                cbo.SelectedValuePath = "Code"
                cbo.DisplayMemberPath = "Description"
                cbo.SelectedIndex = 0
                AddHandler cbo.SelectionChanged, AddressOf HandleDrumLouverSizeChanged
                cboDrumLvrSize = cbo
            End If

            SelectComboOptionByCode(cbo, sSelectedCode)
        End If
    End Sub

#End Region

#Region "Presentation Methods"

    ''' <summary>
    ''' Builds a small label to place after an input, with a 4-unit left gap and vertical centring
    ''' so it lines up with the control beside it.
    ''' </summary>
    Private Function GetUnitsLabel(ByVal sLabelText As String) As TextBlock
        Return New TextBlock() With {.Text = sLabelText, _
                                     .Margin = New Thickness(4, 0, 0, 0), _
                                     .VerticalAlignment = VerticalAlignment.Center}
    End Function

    ''' <summary>
    ''' Picks the velocity caption from the model's ProductClass. "GR" or an empty class gives "Duct
    ''' Velocity" and "DF" gives "Neck Velocity". Any other non-empty class leaves the label as it
    ''' was.
    ''' </summary>
    Private Sub SetNeckVelocityLabel()
        Dim sProductClass As String = SafeGet(ModelViewSource.View.CurrentItem("ProductClass"), "")

        If (sProductClass <> String.Empty) Then
            If (sProductClass = "GR") Then
                NeckVelocityLabel = "Duct Velocity"
            ElseIf (sProductClass = "DF") Then
                NeckVelocityLabel = "Neck Velocity"
            End If
        Else
            NeckVelocityLabel = "Duct Velocity"
        End If
    End Sub

    ''' <summary>
    ''' Order matters here: the model's own image is set first, and the field-based image replaces
    ''' it only when a matching file is found.
    ''' </summary>
    Private Sub SetProductImage()
        Call SetProductImageFromModelList(ModelViewSource, "ModelImage")

        Call SetProductImageBasedOnField("CorePattern")
    End Sub

    ''' <summary>
    ''' Shows the image named in the given column of the current item. A missing file, an empty
    ''' value, an invalid view source or any exception all leave GRDImageSource as Nothing.
    ''' </summary>
    Private Sub SetProductImageFromModelList(ByVal coll As CollectionViewSource, _
                                             ByVal sColumn As String)
        If UtilityFunctions.IsValidViewSource(coll, True) AndAlso _
            SafeGet(coll.View.CurrentItem(sColumn), "") <> "" Then
            Try
                ' The column value is appended to gProductImagesDirectory by plain string
                ' concatenation, so no path separator is inserted between them.
                Dim sImagePath As String = gProductImagesDirectory & SafeGet(coll.View.CurrentItem(sColumn), "")
                If (File.Exists(sImagePath)) Then
                    Dim uriImage As New Uri(sImagePath, UriKind.Absolute)
                    GRDImageSource = New BitmapImage(uriImage)
                Else
                    GRDImageSource = Nothing
                End If
            Catch ex As Exception
                HandleException(ex, False, True, "")
                GRDImageSource = Nothing
            End Try
        Else
            GRDImageSource = Nothing
        End If


    End Sub

    ''' <summary>
    ''' Reads the view-model property named by sFieldName by reflection and looks up an image row
    ''' for the current model, field and value. For example, FloModel "A1" with CorePattern "P2"
    ''' gives the filter [ModelCode] ='A1' AND [Field] ='CorePattern' AND [Code] ='P2'.
    ''' </summary>
    Private Sub SetProductImageBasedOnField(ByVal sFieldName As String)
        If UtilityFunctions.IsValidViewSource(ModelViewSource, True) Then
            Try
                Dim sCorePattern As String = GetPropertyValue(Me, sFieldName)

                Dim sColumn As String = "ModelImage"
                Dim sFilter As String = String.Format("[ModelCode] ='{0}' AND [Field] ='{1}' AND [Code] ='{2}'", _
                                                      Me.FloModel, sFieldName, sCorePattern)

                Dim drArray() As DataRow = GRDDataSet.GRDImageSelector.Select(sFilter)

                ' Only a single match is used. Zero or several matches, a missing file or an
                ' exception keep the image already set by SetProductImageFromModelList.
                If drArray.Length = 1 Then
                    Dim sImagePath As String = gProductImagesDirectory & SafeGet(drArray(0).Item(sColumn), "")

                    If (File.Exists(sImagePath)) Then
                        Dim uriImage As New Uri(sImagePath, UriKind.Absolute)
                        GRDImageSource = New BitmapImage(uriImage)
                    End If
                End If
            Catch ex As Exception
                HandleException(ex, False, True, "")
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Writes layout details of a control to the console. The checks compare exact runtime types
    ''' with Is, so subclasses of these four controls and any other object print nothing.
    ''' </summary>
    Private Sub PrintControlProps(ByVal ctrl As Object, ByVal lbl As String)
        If (ctrl.GetType() Is GetType(System.Windows.Controls.StackPanel)) Then
            Dim sp As System.Windows.Controls.StackPanel = CType(ctrl, System.Windows.Controls.StackPanel)
            Console.WriteLine("== stackpanel {0} dims ==", lbl)
            Console.WriteLine("visible={0}", sp.IsVisible)
            Console.WriteLine("width={0}, height={1}, margin={2}", sp.Width, sp.Height, sp.Margin)
        ElseIf (ctrl.GetType() Is GetType(System.Windows.Controls.TextBox)) Then
            Dim sp As System.Windows.Controls.TextBox = CType(ctrl, System.Windows.Controls.TextBox)
            Console.WriteLine("== Textbox {0} dims ==", lbl)
            Console.WriteLine("visible={0}", sp.IsVisible)
            Console.WriteLine("width={0}, height={1}, margin={2}", sp.Width, sp.Height, sp.Margin)
            Console.WriteLine("text={0}", sp.Text)
        ElseIf (ctrl.GetType() Is GetType(System.Windows.Controls.ComboBox)) Then
            Dim sp As System.Windows.Controls.ComboBox = CType(ctrl, System.Windows.Controls.ComboBox)
            Console.WriteLine("== Combobox {0} dims ==", lbl)
            Console.WriteLine("visible={0}", sp.IsVisible)
            Console.WriteLine("width={0}, height={1}, margin={2}", sp.Width, sp.Height, sp.Margin)
        ElseIf (ctrl.GetType() Is GetType(System.Windows.Controls.TextBlock)) Then
            Dim sp As System.Windows.Controls.TextBlock = CType(ctrl, System.Windows.Controls.TextBlock)
            Console.WriteLine("== Textblock {0} dims ==", lbl)
            Console.WriteLine("visible={0}", sp.IsVisible)
            Console.WriteLine("width={0}, height={1}, margin={2}", sp.Width, sp.Height, sp.Margin)
            Console.WriteLine("text={0}", sp.Text)
        End If
    End Sub

#End Region

#Region "ComboBox Data Loading Methods"

#Region "Default Methods"

    ''' <summary>
    ''' Returns the selectable options for a field, sorted by OptionOrder. Rows tied to the current
    ''' model ID are tried first, and generic rows with a null Model_ID are used only when none
    ''' exist. An invalid view source returns a new table with no columns.
    ''' </summary>
    Private Function GetComboboxData_Default(ByVal sBoundProperty As String) As DataTable

        Dim dt As New DataTable

        ' Only get data if there is a valid Lookup Entry Source selected
        If UtilityFunctions.IsValidViewSource(ModelViewSource, True) Then
            ' get a filter value for the current product in the collection
            Dim id As Integer = SafeGetInt(ModelViewSource.View.CurrentItem("ID"), 0)

            ' define strings to use as filters for the Data Table
            ' filter by product Model_ID and Field Name and valid Code
            Dim sFilter_IsSelectable As String = String.Format( _
                "[Model_ID] ={0} AND [Field] ='{1}' AND [IsSelectable]", _
                id, sBoundProperty)

            ' filter by Model_ID = Null and Field Name and valid Code
            Dim sFilter_Default As String = String.Format( _
                "[Model_ID] IS NULL AND [Field] ='{0}' AND [IsSelectable]", _
                sBoundProperty)

            ' define a sort order
            Dim sSort As String = "[OptionOrder] ASC"

            ' to avoid crashing during XAML load, wrap database operations in a try/catch block
            Try

                dt = FilterAndCopyToTable(GRDDataSet.GRDFieldOptions, "", sFilter_IsSelectable, sSort, False)

                ' The fallback runs only on zero model-specific rows. A model with even one
                ' selectable row for the field never sees the generic options.
                If dt.Rows.Count = 0 Then
                    ' no records matched for the selected product category and model, get defaults based only on Field Name
                    dt = FilterAndCopyToTable(GRDDataSet.GRDFieldOptions, "", sFilter_Default, sSort, False)
                End If
            Catch ex As Exception
                ' clear the table if there was an error
                dt.Clear()
                dt.AcceptChanges()
            End Try

        End If

        Return dt
    End Function

    ''' <summary>
    ''' Maps "H" or "V" to an orientation. Matching is exact and case-sensitive, so "h",
    ''' "Horizontal" or an empty string all return oDefault.
    ''' </summary>
    Private Function GetOrientation(ByVal sOrientation As String, _
                                    ByVal oDefault As System.Windows.Controls.Orientation) As System.Windows.Controls.Orientation

        Dim oReturn As System.Windows.Controls.Orientation = oDefault

        If (sOrientation <> System.String.Empty) Then
            ' expect either Horizontal or Vertical at this point
            If (sOrientation = "H") Then
                oReturn = System.Windows.Controls.Orientation.Horizontal
            ElseIf (sOrientation = "V") Then
                oReturn = System.Windows.Controls.Orientation.Vertical
            End If
        End If

        ' return the final value
        Return oReturn

    End Function
#End Region

#Region "Deflection Angle"
    ''' <summary>
    ''' Loads the DataTable for the fields DeflAngleCore/DeflAngleLvr
    ''' </summary>
    Private Function GetComboboxData_DeflAngle(ByVal sBoundPropertyUC As String) As DataTable
        ' Runs the query only for the upper-case names DEFLANGLECORE or DEFLANGLELVR; any other
        ' name returns an empty table without touching the database. The name itself is the
        ' defl_property value matched in the join table.
        Dim dt As New DataTable

        If (sBoundPropertyUC = "DEFLANGLECORE" OrElse sBoundPropertyUC = "DEFLANGLELVR") Then
            Dim cn As New OleDbConnection
            Try
                cn.ConnectionString = My.Settings.ProgramDataConnectionString

                ' Angles are matched by the model's ZenrodorModel code, not by its ID.
                Dim sZenrodorModel As String = SafeGet(ModelViewSource.View.CurrentItem("ZenrodorModel"), "")

                Dim sbSQL As New Text.StringBuilder
                sbSQL.Append("SELECT GRDDeflectionAngles.* FROM GRDDeflectionAngles")
                sbSQL.Append(" INNER JOIN GRDDeflectionAngleJoin ON GRDDeflectionAngles.[ID] = GRDDeflectionAngleJoin.[deflection_id]")
                ' OleDb binds ? placeholders by position and ignores parameter names, so the
                ' AddWithValue calls below must stay in the same order as these conditions.
                sbSQL.Append(" WHERE (GRDDeflectionAngleJoin.[model_code] = ?)")
                sbSQL.Append(" AND (GRDDeflectionAngleJoin.[defl_property] = ?)")
                sbSQL.Append(" ORDER BY GRDDeflectionAngles.[Order]")

                Dim da As New OleDbDataAdapter(sbSQL.ToString(), cn)
                da.SelectCommand.Parameters.AddWithValue("@model_code", sZenrodorModel)
                da.SelectCommand.Parameters.AddWithValue("@defl_property", sBoundPropertyUC)
                ' Fill opens the closed connection itself and closes it again afterwards, so no
                ' explicit Open is needed.
                da.Fill(dt)
            Catch ex As Exception
                ' clear the table if there was an error
                dt.Clear()
                dt.AcceptChanges()
            End Try

            ' make sure the connection is closed
            cn.Close()

        End If

        Return dt
    End Function
#End Region

    ''' <summary>
    ''' Loads the DataTable for the field DeflType
    ''' </summary>
    Private Function GetComboboxData_DeflType(ByVal sBoundPropertyUC As String) As DataTable
        ' Loads the deflection types joined to the current model ID, only when the field name is
        ' DEFLTYPE. No ORDER BY is given, so row order is whatever the provider returns.
        Dim dt As New DataTable

        If (sBoundPropertyUC = "DEFLTYPE") Then
            Dim cn As New OleDbConnection
            Try
                cn.ConnectionString = My.Settings.ProgramDataConnectionString

                Dim id As Integer = SafeGetInt(ModelViewSource.View.CurrentItem("ID"), 0)

                Dim sbSQL As New Text.StringBuilder
                sbSQL.Append("SELECT GRDDeflectionTypes.* FROM GRDDeflectionTypes")
                sbSQL.Append(" INNER JOIN GRDDeflTypeJoin ON GRDDeflectionTypes.[ID] = GRDDeflTypeJoin.[deflection_id]")
                sbSQL.Append(" WHERE (GRDDeflTypeJoin.[model_id] =" & id & ")")

                Dim da As New OleDbDataAdapter(sbSQL.ToString(), cn)
                da.Fill(dt)
            Catch ex As Exception
                ' clear the table if there was an error
                dt.Clear()
                dt.AcceptChanges()
            End Try

            ' make sure the connection is closed
            cn.Close()

        End If

        Return dt
    End Function

#Region "IJ p EJ Height Methods"

    ''' <summary>
    ''' Returns the width options for the current model that pair with the height selected in
    ''' cboHeight. With no height combo or no selection it returns an empty table without querying.
    ''' </summary>
    Private Function Get_IJ_EJ_Width() As DataTable
        Dim dt As New DataTable

        Dim id As Integer = 0
        Dim heightID As Integer = 0
        If (cboHeight IsNot Nothing AndAlso cboHeight.SelectedItem IsNot Nothing) Then

            id = SafeGetInt(ModelViewSource.View.CurrentItem("ID"), 0)
            ' SelectedItem is a DataRowView from the height table, so its HeightID column comes
            ' from the GetIJ_EJ_Height query.
            heightID = SafeGetInt(cboHeight.SelectedItem("HeightID"), 0)

            Using cn As New OleDbConnection
                Try
                    cn.ConnectionString = My.Settings.ProgramDataConnectionString

                    Dim sbSQL As New Text.StringBuilder
                    sbSQL.Append("SELECT GRDFieldOptions.* FROM GRDFieldOptions")
                    sbSQL.Append(" INNER JOIN [Model_IJ_EJ_Sizes] m ON (GRDFieldOptions.[ID] = m.[WidthID])")
                    ' For example, model ID 12 with height ID 3 yields WHERE (m.[ModelListID] =12)
                    ' AND [HeightID] = 3, giving only widths listed for that pair.
                    sbSQL.Append(" WHERE (m.[ModelListID] =" & id & ")")
                    ' width depends on height, so filter for only the selected height
                    sbSQL.Append(" AND [HeightID] = " & heightID)

                    Dim da As New OleDbDataAdapter(sbSQL.ToString(), cn)

                    da.Fill(dt)
                Catch ex As Exception
                    ' clear the table if there was an error
                    dt.Clear()
                    dt.AcceptChanges()
                End Try
            End Using
        End If

        Return dt
    End Function

    ''' <summary>
    ''' Loads every height row, with no filter by model. HeightID must stay in the column list
    ''' because the width loader reads it from the selected row.
    ''' </summary>
    Private Function GetIJ_EJ_Height() As DataTable
        Dim dt As New DataTable

        Using cn As New OleDbConnection
            Try
                cn.ConnectionString = My.Settings.ProgramDataConnectionString

                Dim sbSQL As String = "SELECT [HeightID], [Code], [Description], [MinDuctDiameter] FROM Model_IJ_EJ_Height"

                Dim da As New OleDbDataAdapter(sbSQL, cn)

                da.Fill(dt)
            Catch ex As Exception
                ' clear the table if there was an error
                dt.Clear()
                dt.AcceptChanges()
            End Try
        End Using

        Return dt
    End Function

#End Region

#Region "Plenum Inlet Size Methods"

    ''' <summary>
    ''' Loads inlet size options for the slot number selected in cboSlotNumber. The chosen slot is
    ''' kept in a Static local between calls. With no slot combo or no selection the result is an
    ''' empty table.
    ''' </summary>
    Private Function GetSCD_PlenInletSize() As DataTable
        Dim dt As New DataTable

        Static iCurrentSlot As Integer = 0
        Static iLastModel As Integer = 0

        If (cboSlotNumber IsNot Nothing AndAlso cboSlotNumber.SelectedIndex <> -1) Then

            ' the selected slot number determines which slot number to
            ' use in the query
            ' store current slot
            iCurrentSlot = SafeGetInt(cboSlotNumber.SelectedItem("Code"), 0)

            Using cn As New OleDbConnection
                Try
                    cn.ConnectionString = My.Settings.ProgramDataConnectionString

                    Dim sbSQL As New Text.StringBuilder
                    sbSQL.Append("SELECT GRDFieldOptions.* FROM GRDFieldOptions")
                    sbSQL.Append(" INNER JOIN [Model_SCD_InletSize] m ON (GRDFieldOptions.[ID] = m.[InletSizeID])")
                    sbSQL.Append(" WHERE (m.[SlotNumber] =" & iCurrentSlot & ")")

                    Dim da As New OleDbDataAdapter(sbSQL.ToString(), cn)

                    da.Fill(dt)
                Catch ex As Exception
                    ' clear the table if there was an error
                    dt.Clear()
                    dt.AcceptChanges()
                End Try
            End Using
        End If

        Return dt
    End Function

#End Region

#Region "Drum/Louver Size"

    ''' <summary>
    ''' Loads the drum/louver sizes linked to the current model's ID, ordered by the list's order
    ''' column. The combo argument is only checked for Nothing and does not shape the query.
    ''' </summary>
    Private Function GetDBX_DrumLvrSize(ByVal cbo1 As ComboBox) As DataTable
        Dim dt As New DataTable

        Static iCurrentID As Integer = 0

        If (cbo1 IsNot Nothing) Then

            ' the selected id determines which drum/louver table to
            ' use in the query
            ' store current id
            iCurrentID = SafeGetInt(ModelViewSource.View.CurrentItem("ID"), 0)

            Using cn As New OleDbConnection
                Try
                    cn.ConnectionString = My.Settings.ProgramDataConnectionString

                    Dim sbSQL As New Text.StringBuilder
                    ' A field restriction cannot be used with a field restriction on the options table.
                    ' The best approach for that usage is to filter using ModelViewSource.View.Filter
                    sbSQL.Append("SELECT [Model_DBX_DrumSizeList].[drumsize_id] AS [ID], [Order], [Code], [Description], [max_duct_size] FROM [Model_DBX_DrumSizeList]")
                    sbSQL.Append(" INNER JOIN [Model_DBX_DrumSizes] m ON ([Model_DBX_DrumSizeList].[drumsize_id] = m.[drumsize_id])")
                    sbSQL.Append(" WHERE (m.[model_id] =" & iCurrentID & ")")
                    sbSQL.Append(" ORDER BY [order]")

                    Dim da As New OleDbDataAdapter(sbSQL.ToString(), cn)

                    da.Fill(dt)
                Catch ex As Exception
                    ' clear the table if there was an error
                    dt.Clear()
                    dt.AcceptChanges()
                End Try
            End Using
        End If

        Return dt
    End Function

#End Region

#End Region

End Class
