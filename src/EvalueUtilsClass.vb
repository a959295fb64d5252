' Moves the two expression lists, work expressions and user functions, between ListBoxes and plain
' text files with one expression per line, and keeps the FileName and MustSave fields of the
' shared _workExpressions and _userExpressions objects in step. In DiskOper, loadDialog and
' saveAsDialog show the file dialogs, checkMustSave asks before unsaved changes are lost, and
' saveFile and loadFile do the I/O. loadFile rebuilds a list through
' _operExpressions.addNewExpression and puts the previous items back if that fails. DerivativeData
' copies derivative step settings between the main form's text boxes and
' rdxapi.rxSetDerivativeMethod. BuiltInMng reads the native library's built-in functions and
' constants, files each one into a BuiltInGroup by category, and sorts every group by name.
Option Strict On
Option Explicit On 

Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Windows.Forms

Public Enum enumExpression As Integer
 IS_WORK_EXPRESSION = 0
 IS_USER_FUNCTION=1 
End Enum

#Region "DiskOper"
''' <summary>
''' Every method takes a Boolean b_work_expression that picks the work list (True) or the user list
''' (False).
''' </summary>
Public Class DiskOper

 Public Sub New()
  MyBase.New
 End Sub

 ' Saves a listbox to a file
 Public Sub saveFile( ByRef list_box As System.Windows.Forms.ListBox , _
             ByVal file_name As String , _
             ByVal b_work_expression As Boolean )
  '+++++++++++++++++++++++++++++++++++++++++++
  Dim fd As StreamWriter
  Dim i As String
  Try                           ' Open Stream
   ' The StreamWriter replaces any existing file, and it is opened inside the Try so the Finally
   ' can close it if writing fails partway.
   fd = New StreamWriter( file_name ) ' Write contents
   fd.NewLine = ControlChars.NewLine
   For Each i In list_box.Items
    fd.WriteLine( i )
   Next
   ' MustSave is cleared only after every line has been written, so an exception in the loop
   ' leaves the list marked unsaved.
   If b_work_expression Then
    _workExpressions.MustSave = False
   Else
    _userExpressions.MustSave = False
   End If
  Catch ex As Exception         ' Throw the error
   Throw ex
  Finally
   If Not fd Is Nothing Then    ' Close file if needed
    fd.Close()
   End If
  End Try
 End Sub
  
 ''' <summary>
 ''' Replaces one list's contents with the nonempty lines of a file. b_no_items is True only while
 ''' the list has been emptied but not yet fully refilled, which tells the Catch whether the old
 ''' items must be restored. Errors before that point are rethrown unchanged, and errors after it
 ''' become EVAL_ERROR_CANNOT_LOAD_FILE.
 ''' </summary>
 Public Sub loadFile( ByVal file_name As String , _
       ByVal b_work_expression As Boolean , _
       ByRef list_box_work As System.Windows.Forms.ListBox , _
       ByRef list_box_user As System.Windows.Forms.ListBox )
  '+++++++++++++++++++++++++++++++++++++++++++++++++++++++
  Dim list_box As ListBox
  Dim b_no_items As Boolean = False
  Dim i As Integer
  Dim to_save_list() As String
  Dim to_save_list_ok As Boolean 
  Dim b_must_save As Boolean
  If b_work_expression Then
   list_box = list_box_work
   b_must_save = _workExpressions.MustSave
  Else
   list_box = list_box_user
   b_must_save = _userExpressions.MustSave
  End If
  Dim fd As StreamReader
  Try
   to_save_list_ok=( list_box.Items.Count>0 )
   ' The copy gets Count + 1 slots, so the last slot stays Nothing. With 3 items the indices run 0
   ' to 3, and index 3 is empty, which the restore loop skips.
   If to_save_list_ok
   '================== Save Current Expression Contents
    ReDim to_save_list( list_box.Items.Count )
    For i = 0 To list_box.Items.Count - 1
     to_save_list( i ) = CType( list_box.Items.Item( i ) , String )
    Next i
   End If
   '================== Open the file
   fd = New StreamReader( file_name )
   Dim str_temp As String = ""
   ' Read all and delete \r\n
   str_temp = fd.ReadToEnd()
   ' Blank lines, such as the one produced by a trailing newline, become empty strings that the
   ' add loop skips.
   Dim expressions_list() As String = Split(str_temp, ControlChars.NewLine.ToString())
   If expressions_list.Length = 0 Then
    Throw New Exception( _
     getStrError( enumEvalError.EVAL_ERROR_CANNOT_OPEN_FILE ))
   Else
    b_no_items = True
    '================ Delete all the inner contents
    If b_work_expression Then
     _workExpressions.deleteAll( list_box )
    Else
     _userExpressions.deleteAll( list_box )
    End If
    '================ Add one by one each member
    For Each value As String In expressions_list
     ' Each nonempty line is trimmed and passed to addNewExpression with both ListBoxes. An
     ' exception on any line sends control to the Catch with the list only partly filled.
     If value.Length > 0 Then
      '+++++++++++++++++++++++++++    ' Added one expression
      _operExpressions.addNewExpression( SuperTrim( value ) , 
        b_work_expression , _
        list_box_work ,
        list_box_user )
     End If
    Next
    ' This is reached only after every line has been added, so the Finally sets MustSave to False.
    b_no_items = False ' ================ Ok
    b_must_save = False
   End If
  Catch ex As Exception
   ' The partly filled list is emptied and refilled from the saved copy, and the original error is
   ' replaced by EVAL_ERROR_CANNOT_LOAD_FILE.
   If b_no_items Then ' Error loading new contents: reload old contents
    '================== Reloading old contents
    If b_work_expression Then
     _workExpressions.deleteAll( list_box )
    Else
     _userExpressions.deleteAll( list_box )
    End If
    '================= Recover old contents
    If to_save_list_ok
     ' Restored items are added back in their original order. If one of them throws, that
     ' exception leaves the Catch instead of the load error.
     Dim exp As String
     For Each exp In to_save_list
      If Not exp Is Nothing
       If exp.Length > 0
        _operExpressions.addNewExpression( SuperTrim( exp ) ,  
          b_work_expression , _
          list_box_work ,
          list_box_user )
       End If
       End If
      Next
     End If
    Throw New Exception( _
     getStrError( enumEvalError.EVAL_ERROR_CANNOT_LOAD_FILE ))
   End If
   ' This is reached when the failure happened before the list was emptied, for example when the
   ' file could not be opened or read, so the list is untouched and the original exception
   ' propagates.
   Throw ex
  Finally
   ' This runs on success and on failure. A loaded list needs no save; after a failed load, or a
   ' restore of the old contents, the list keeps the flag it had before.
   If b_work_expression Then
    _workExpressions.MustSave = b_must_save
   Else
    _userExpressions.MustSave = b_must_save
   End If
   If Not fd Is Nothing Then
    fd.Close()
   End If
  End Try
 End Sub

 Private Function askSaveExpressions( ByVal s As String, 
          ByVal can_cancel As Boolean ) As MsgBoxResult
 '+++++++++++++++++++++++++++++++++++++++++++++++++++
  Dim _buttons As MsgBoxStyle
  _buttons = MsgBoxStyle.YesNo
  If can_cancel Then _buttons = MsgBoxStyle.YesNoCancel
  Return MsgBox( s , _buttons , MSG_TITLE )
 End Function 

 Public Sub save( ByRef list_box As System.Windows.Forms.ListBox ,  
         ByVal file_name As String ,  
         ByVal b_work_expression As Boolean )
 '++++++++++++++++++++++++++++++++++++++++
  Try
   ' A list whose FileName is still one of the two placeholder names has no file yet, so it goes
   ' through the save-as dialog. Any other name is written directly.
   If file_name = "Sin_Titulo" or  file_name="Untitled"
    saveAsDialog( b_work_expression , list_box )
   Else
    saveFile( list_box , file_name, b_work_expression)
   End If
  Catch ex As Exception
   Throw ex
  End Try
 End Sub

 ''' <summary>
 ''' Offers the list's current FileName as the default and, on OK, records the chosen path as the
 ''' list's FileName before writing. Cancelling writes nothing, so MustSave stays set, and
 ''' checkMustSave reads that as a cancel.
 ''' </summary>
 Public Sub saveAsDialog( ByVal b_work_expression As Boolean ,   
     ByRef list_box As System.Windows.Forms.ListBox )
 '+++++++++++++++++++++++++++++++++++++++++++++++++
  Dim fSave As New SaveFileDialog
  Try
   Dim fn As String = ""
   If b_work_expression Then           ' Gets a filename
    fn = _workExpressions.FileName    '
   Else              '
    fn = _userExpressions.FileName
   End If
   _operExpressions.checkItemIsSelected( list_box )
   With fSave
    .AddExtension = True
    .CheckPathExists = True
    .CreatePrompt = False
    .OverwritePrompt = True
    .ValidateNames = True
    .ShowHelp = False
    .DefaultExt = "txt"
    .FileName = fn
    Dim Language As String=getLanguage()
    ' Only the "ES" and "EN" language codes set a filter. Any other code leaves Filter at its
    ' default.
    If Language="ES" 
     .Filter = "Ficheros de texto (*.txt)|*.txt|Todos los ficheros|*.*"
    ElseIf Language="EN"
        .Filter = "Text files (*.txt)|*.txt|All files|*.*"
    End If
    .FilterIndex = 1
    '++++++++++++++++++++++++++++++++++++ Shows dialog and send it to be saved
    If .ShowDialog() = DialogResult.OK Then
     If b_work_expression Then
      _workExpressions.FileName = fSave.FileName
     Else
      _userExpressions.FileName = fSave.FileName
     End If
     _diskOper.saveFile( list_box , fSave.FileName ,  
          b_work_expression )
    End If
   End With
  Catch ex As Exception
   Throw ex
  End Try
 End Sub

 ''' <summary>
 ''' Prompts to save one list when tracking is on and that list has unsaved changes, and returns the
 ''' answer through dialog_result. When no prompt is shown, dialog_result keeps the value the caller
 ''' passed in. Yes saves the list, while No leaves it unsaved and lets the caller continue.
 ''' </summary>
 Public Sub checkMustSave( ByVal exp_type As enumExpression ,  
        ByVal b_work_expression As Boolean ,  
        ByRef list_box_work As System.Windows.Forms.ListBox , 
        ByRef list_box_user As System.Windows.Forms.ListBox , 
        ByRef dialog_result As MsgBoxResult ,  
        ByVal can_cancel As Boolean )
 
'+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  Try
   ' With _bTrackSaved off, no prompt is shown, whatever the MustSave flags are.
   If _bTrackSaved Then
    If exp_type = enumExpression.IS_WORK_EXPRESSION
     If _workExpressions.MustSave
      dialog_result = _
       askSaveExpressions( getStrError( 
       enumEvalError.EVAL_WARNING_EXPLIST_MODIFIED) ,
       can_cancel )
       If dialog_result = MsgBoxResult.Yes Then
        save( list_box_work ,
       _workExpressions.FileName , 
       True )
        ' A save-as dialog that was cancelled leaves the list unsaved, which counts as Cancel.
        If _workExpressions.MustSave Then dialog_result = MsgBoxResult.Cancel
      End If
     End If
    End If 
    If exp_type = enumExpression.IS_USER_FUNCTION 
     If _userExpressions.MustSave
      dialog_result = _
       askSaveExpressions( getStrError( 
        enumEvalError.EVAL_WARNING_USERLIST_MODIFIED ),  
        can_cancel)
      If dialog_result = MsgBoxResult.Yes Then
       save( list_box_user , 
       _userExpressions.FileName , 
       False )
       If _userExpressions.MustSave Then dialog_result = MsgBoxResult.Cancel
      End If
     End If
    End If
   End If
  Catch ex As Exception
   Throw ex
  End Try
 End Sub

 '--------------------------------------------------
 ' loadDialog
 '  Check if a new file is needed and ask to save
 '  Shows dialog and send it to be loaded
 ' 
 ' Parameters
 '  b_work_expression : Determines if load expression
 '     or function
 '  list_box_work :  ListBox1 control
 '  list_box_user :  ListBox2 control   
 '
 ' Return Value 
 '   None 
 '--------------------------------------------------
 Public Sub loadDialog( ByVal b_work_expression As Boolean ,
          ByRef list_box_work As System.Windows.Forms.ListBox ,  
          ByRef list_box_user As System.Windows.Forms.ListBox )
'+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  Dim filename As String
  ' result is not set before checkMustSave. When no prompt appears it keeps its default value,
  ' which is not Cancel, so the load goes ahead.
  Dim result As MsgBoxResult
  Dim fLoad As New OpenFileDialog
  Try
   filename = ""
   With fLoad
    .CheckFileExists = True
    .CheckPathExists = True
    .DefaultExt = "txt"
    .DereferenceLinks = True
    Dim Language As String=getLanguage()
    If Language="ES" 
    .Filter = "Ficheros de texto (*.txt)|*.txt|Todos los ficheros|*.*"
    ElseIf Language="EN"
    .Filter = "Text files (*.txt)|*.txt|All files|*.*"
    End If
    .Multiselect = False
    .RestoreDirectory = True
    .ShowHelp = False
    .ShowReadOnly = False
    Language=getLanguage()
    If Language="ES" 
    .Title = "Seleccionar fichero a cargar"
    ElseIf Language="EN"
    .Title = "Select file to load"
    End If
    .ValidateNames = True
   ' Check that work list has been completely saved
    If b_work_expression Then
     checkMustSave( enumExpression.IS_WORK_EXPRESSION ,
      b_work_expression, 
      list_box_work, 
      list_box_user,
      result , _
      True )
    Else
     checkMustSave( enumExpression.IS_USER_FUNCTION ,
      b_work_expression , 
      list_box_work , 
      list_box_user , 
      result , _
      True )
    End If
    ' Cancel here covers two cases: a Cancel answer, and a Yes whose save-as dialog was cancelled.
    ' In both cases the file dialog is never shown.
    If result = MsgBoxResult.Cancel Then
     Exit Sub
    End If
    '++++++++++++++++++++++++++++++++ Shows dialog and send it to be loaded
    If .ShowDialog() = DialogResult.OK Then
     _diskOper.loadFile( .FileName , 
       b_work_expression, _
       list_box_work , 
       list_box_user)
     ' FileName changes only after loadFile returns. A failed load throws past this line, so the
     ' list keeps its old file name.
     If b_work_expression Then
      _workExpressions.FileName = .FileName
     Else
      _userExpressions.FileName = .FileName
     End If
    End If
   End With
  Catch ex As Exception
   Throw ex
  End Try
 End Sub

End Class ' End class
#End Region

#Region "DerivativeData"
''' <summary>
''' Holds the step sizes and point count for the three derivative methods. dataToBoxes fills the
''' form's text boxes, and process reads them back and sends the selected method to rdxapi.
''' </summary>
Public Class DerivativeData
 Implements ICloneable

 ' Variables for derivative calculation: central, ridders, lagrange
 Private _hc As Double = 1.0E-6 ' Central difference step
 Private _hr As Double = 1.0E-1 ' Ridders' step
 Private _hg As Double = 5.0E-1 ' Lagrange's step
 Private _ng As Integer = 10  ' Lagrange's takes

 ''' <summary>
 ''' MemberwiseClone yields an independent copy here because every field is a value type.
 ''' </summary>
 Public Function Clone() as object _
  Implements System.ICloneable.Clone
  Return Me.MemberwiseClone()
 End Function

 Public Sub dataToBoxes()
  _mainForm.TBCentralDiffH.Text = _hc.ToString()
  _mainForm.TBRiddersH.Text = _hr.ToString()
  _mainForm.TBLagrangeH.Text = _hg.ToString()
  _mainForm.TBLagrangeN.Text = _ng.ToString()
 End Sub

 Public Function process() As Boolean
 ' Derivative configuration
  Try
   ' The fields are assigned before any check, so when process returns False the rejected value is
   ' already stored. Text that cannot be converted throws, and the Catch reports it.
   _hc = CDbl (_mainForm.TBCentralDiffH.Text)
   _hr = CDbl  (_mainForm.TBRiddersH.Text)
   _hg = CDbl (_mainForm.TBLagrangeH.Text)
   _ng = CInt (_mainForm.TBLagrangeN.Text)
   ' Zero is rejected along with negative values; each step must be strictly positive.
   If (_hc <= 0 Or _hr <= 0 Or _hg <= 0) Then
    MsgBox(getStrError(enumEvalError.EVAL_ERROR_H_NEGATIVE), _
      MsgBoxStyle.Information, MSG_TITLE)
    Return False
   End If ' Bad h parameter
   If (_ng < 1) Then
    MsgBox(getStrError(enumEvalError.EVAL_ERROR_N_NEGATIVE), _
      MsgBoxStyle.Information, MSG_TITLE)
    Return False
   End If ' Bad n parameter
   ' CInt rounds, so comparing against CDbl catches fractional counts. For "2.5", CInt gives 2 and
   ' CDbl gives 2.5, so the count is rejected. "0.4" rounds to 0 and fails the earlier check
   ' first.
   If (_ng <> CDbl(_mainForm.TBLagrangeN.Text)) Then
    MsgBox(getStrError(enumEvalError.EVAL_ERROR_N_FLOAT), _
      MsgBoxStyle.Information, MSG_TITLE)
    Return False
   End If ' Bad n parameter
   ' Sets derivative method
   If _mainForm.RBCentralDifference.Checked Then
    rdxapi.rxSetDerivativeMethod( _
        rdxapi.enumDerivativeMethod.DERIVATIVE_CENTER_POINT, _
        _hc, 0.0)
   ElseIf _mainForm.RBRidders.Checked Then
    rdxapi.rxSetDerivativeMethod( _
        rdxapi.enumDerivativeMethod.DERIVATIVE_RIDDERS, _
        _hr, 0.0)
   Else
    ' Lagrange is used whenever neither of the other two radio buttons is checked. It is the only
    ' method that passes the point count; the others pass 0.0.
    rdxapi.rxSetDerivativeMethod( _
        rdxapi.enumDerivativeMethod.DERIVATIVE_LAGRANGE, _
        _hg, _ng)
   End If
  Catch ex As Exception
   MsgBox( ex.Message, MsgBoxStyle.Information, MSG_TITLE ) 
   Return False
  End Try
  Return True
 End Function
End Class

#End Region

#Region "BuiltInMng"
 ''' <summary>
 ''' One BuiltInGroup per GUI category. build must run before getBuiltInGroup can return a group.
 ''' </summary>
 Public Class BuiltInMng
 
 Private _builtInGroups() As BuiltInGroup = Nothing
   
 ''' <summary>
 ''' Accepts indexes from 0 to NUM_BUILTIN_TYPES - 1; any other index raises internal error 300.
 ''' </summary>
 Public Function getBuiltInGroup( index As Integer ) As BuiltInGroup
 '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  If index < 0 Or index >= NUM_BUILTIN_TYPES
   Throw new Exception( getInternalError( 300 ) )
  End If
  Return _builtInGroups( index )
 End Function

 ''' <summary>
 ''' Converts a zero-terminated byte buffer to a String, one Chr per byte, stopping at the first
 ''' zero byte or the end of the buffer. For the bytes 65, 66, 0, 67 it returns "AB". buff(0) is
 ''' read before the loop, so the buffer must hold at least one byte.
 ''' </summary>
 Private Function myByteArrayToString( ByRef buff() As Byte ) As String
 '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  Dim result As String = ""
  Dim index As Integer = 0
  Dim c As Char = chr( buff( 0 ) )
  While index < buff.length And c <> Nothing
   c=chr( buff( index ) )
   If c <> Nothing
    result = result & c
   End If
   index += 1
  End While
  Return result
 End Function

 ''' <summary>
 ''' Rebuilds the whole catalog. It discards any earlier groups, creates the seven category groups
 ''' with names from the language lookup, fills them from the native function and constant lists,
 ''' then sorts each group.
 ''' </summary>
 Public Sub build()
 '+++++++++++++++++
  If _builtInGroups IsNot Nothing
  '++++++++++++++++++++++++++++++++++++++ Already builded 
   System.Array.Clear( _builtInGroups, 0, NUM_BUILTIN_TYPES )
   _builtInGroups = nothing
  End If
  ' ReDim takes an upper bound, so the array has NUM_BUILTIN_TYPES + 1 slots, and getBuiltInGroup
  ' never returns the last one.
  ReDim _builtInGroups( NUM_BUILTIN_TYPES )
  _builtInGroups( CATEGORY_TRIGONOMETRY ) = New BuiltInGroup( ZenvodorLang.getLangNativeCategory( CATEGORY_TRIGONOMETRY ) )
  _builtInGroups( CATEGORY_HYPERBOLIC ) = New BuiltInGroup( ZenvodorLang.getLangNativeCategory( CATEGORY_HYPERBOLIC ) )
  _builtInGroups( CATEGORY_EXPONENTIAL ) = New BuiltInGroup( ZenvodorLang.getLangNativeCategory( CATEGORY_EXPONENTIAL ) )
  _builtInGroups( CATEGORY_GAMMA ) = New BuiltInGroup( ZenvodorLang.getLangNativeCategory( CATEGORY_GAMMA ) )
  _builtInGroups( CATEGORY_INTEGRAL ) = New BuiltInGroup( ZenvodorLang.getLangNativeCategory( CATEGORY_INTEGRAL ) )
  _builtInGroups( CATEGORY_OTHERS ) = New BuiltInGroup( ZenvodorLang.getLangNativeCategory( CATEGORY_OTHERS ) )
  _builtInGroups( CATEGORY_CONSTANTS ) = New BuiltInGroup( ZenvodorLang.getLangNativeCategory( CATEGORY_CONSTANTS ) )
  
  Dim func_id(),const_id(),const_help_id(),func_help_id() As Byte
  Dim i, j, nfunc, nconst As Integer

  '++++++++++++++++++++++++++++++++++++++++++++++ Functions
  nfunc = rdxapi.rxGetNumBuiltInFunctions()
  Dim func_list( nfunc ) As rdxapi.DUO_FUNC_LIST 
 
  For i = 0 To nfunc - 1
   func_list( i ) = New rdxapi.DUO_FUNC_LIST( MAX_BUILTIN_FUNCTION )
  Next
  
  rdxapi.rxGetBuiltInFunctions( func_list )
  ReDim func_id( MAX_BUILTIN_FUNCTION )
  ReDim func_help_id( MAX_BUILTIN_HELP_CONSTANT )
  
  For j = 0 To nfunc - 1
   ' The same two byte buffers are overwritten for every entry and converted to strings before the
   ' next entry reuses them.
   Marshal.Copy( func_list( j )._id, func_id, 0, MAX_BUILTIN_FUNCTION )
   Marshal.Copy( func_list( j )._description, func_help_id, 0, _
    MAX_BUILTIN_HELP_CONSTANT )
   ' The entry's _type selects the category. An unknown type stops build with internal error 301,
   ' and the groups filled so far are left unsorted.
   add( func_list( j )._type, _
     myByteArrayToString( func_id ), _
     myByteArrayToString( func_help_id ) )
  Next
  
  '++++++++++++++++++++++++++++++++++++++++++++++ Constants
  nconst = rdxapi.rxGetNumBuiltInConstants()
  Dim const_list( nconst ) As rdxapi.DUO_CONSTANTS_LIST 
  For i = 0 To nconst - 1
   const_list( i ) = New rdxapi.DUO_CONSTANTS_LIST( MAX_BUILTIN_FUNCTION )
  Next
  
  rdxapi.rxGetBuiltInConstants( const_list )
  ReDim const_id( MAX_BUILTIN_CONSTANT )
  ReDim const_help_id( MAX_BUILTIN_HELP_CONSTANT )
  
  For j = 0 To nconst - 1
   Marshal.Copy( const_list( j )._id, const_id, 0, MAX_BUILTIN_CONSTANT )
   Marshal.Copy( const_list( j )._description, const_help_id, 0, _
    MAX_BUILTIN_HELP_CONSTANT )
   ' Every constant goes to the constants category through CONSTANT_TYPE_ID, whatever the native
   ' entry holds.
   add( CONSTANT_TYPE_ID , _
     myByteArrayToString( const_id ), _
     myByteArrayToString( const_help_id ) )
  Next
  
  ' Sorting visits indexes 0 to NUM_BUILTIN_TYPES - 1, so each of those must hold one of the
  ' groups created above.
  For j = 0 To NUM_BUILTIN_TYPES - 1
   _builtInGroups( j ).sortGroup()
  Next ' Sort function by alphabetical order
 End Sub

 Private Sub add( ByVal parser_type As Integer ,
      ByVal id As String, 
      Optional description As String = "" )
  Dim gui_id As Integer = getGuiType( parser_type )
  If gui_id < 0 Then
   Throw New Exception( getInternalError( 301 ) )
  End If
  _builtInGroups( gui_id ).add( id, description ) 
 End Sub

 ''' <summary>
 ''' Maps native type codes 1 to 6 to trigonometry, hyperbolic, exponential, gamma, integral and
 ''' others, and CONSTANT_TYPE_ID to constants. Any other code returns -1.
 ''' </summary>
 Private Function getGuiType( parser_type As Integer ) As Integer
  Select Case parser_type
   Case 1:
    Return CATEGORY_TRIGONOMETRY
   Case 2:
    Return CATEGORY_HYPERBOLIC
   Case 3
    Return CATEGORY_EXPONENTIAL
   Case 4:
    Return CATEGORY_GAMMA
   Case 5
    Return CATEGORY_INTEGRAL
   Case 6 
    Return CATEGORY_OTHERS
   Case CONSTANT_TYPE_ID
    Return CATEGORY_CONSTANTS
   Case Else:
    Return -1
  End Select
 End Function
End Class
#End Region

#Region "BuiltInGroup"
Public Class BuiltInGroup
 Private _id As String
 Private _data As ArrayList

 Public Sub New( ByVal id As String )
  _id = id
  _data = New ArrayList()
 End Sub

 Public Sub add( ByVal p_expression As String, p_description As String )
  _data.Add( New BuiltInData( p_expression, p_description ) )
 End Sub

 ''' <summary>
 ''' A Nothing comparer makes ArrayList use BuiltInData.CompareTo, so entries end up ordered by
 ''' expression name.
 ''' </summary>
 Public Sub sortGroup()
 '++++++++++++++++++++++
  _data.Sort( Nothing )
 End Sub
 
 Public Property Id() As String
  Get
   Return _id
  End Get
  Set(value As String) 
   _id=value
  End Set
 End Property

 ''' <summary>
 ''' Positions refer to the sorted order once build has finished. An index outside 0 to Count - 1
 ''' raises internal error 200.
 ''' </summary>
 Public Function getExpression( index As Integer ) As String
 '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  If index < 0 Or index >= _data.Count 
   Throw New Exception( getInternalError( 200 ) )
  End If
  Return CType( _data.Item( index ), BuiltInData ).getExpression()
 End Function

 Public Function getDescription( index As Integer ) As String
 '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  If index < 0 Or index >= _data.Count 
   Throw New Exception( getInternalError( 200 ) )
  End If
  Return CType( _data.Item( index ), BuiltInData ).getDescription()
 End Function

 Public Function getNumItems As Integer
  Return _data.Count 
 End Function

 Public Function constantsGroup As boolean
  ' This matches only while Id still equals the name that getLangNativeCategory(CATEGORY_CONSTANTS)
  ' gave when build ran.
  Return ( Id.Equals( ZenvodorLang.getLangNativeCategory( CATEGORY_CONSTANTS ) ) )
 End Function

End Class
#End Region

#Region "BuiltInData"
 Public Class BuiltInData
  Implements IComparable  

  Private _description,_expression As String

  Public Sub New( ByVal p_expression As String , 
         ByVal p_description As String ) 
   add( p_expression , p_description)
  End Sub

  Public Sub add( ByVal p_expression As String, 
      ByVal p_description As String )
   _expression = p_expression
   _description = p_description
  End Sub

  Public Function getExpression As String
   Return _expression
  End Function

  ''' <summary>
  ''' The stored description is translated on every call, so the result follows the language in
  ''' effect at call time.
  ''' </summary>
  Public Function getDescription As String
   Return ZenvodorLang.getLangNativeDesc(_description)
  End Function
  
  ''' <summary>
  ''' Uses String.CompareTo, a culture-sensitive comparison. The argument must be a BuiltInData,
  ''' because the cast fails for any other type.
  ''' </summary>
  Public Function CompareTo(obj As Object) As Integer _
        Implements System.IComparable.CompareTo
  Return _expression.CompareTo( CType(obj , BuiltInData).getExpression() )
  End Function 
 End Class
#End Region
