' Shows a checkable TreeView of records and saves the ticked ones as links to a role, user,
' template or subject, with the kind chosen by mType. The caller constructs the form with mType
' and mTemplateID, sets public fields such as mValue before showing it, and reads booOK and
' mChooseNode after it closes. On Load, getValueTree builds one or two SQL queries and hands them
' to a DatabaseBackDo background search. The public get_Tree takes a DataSet and builds nodes from
' it, pre-checking stored links and counting them in mCount. TBCheck_Click gathers the checked
' node tags through getTraverseNode and runs the matching save routine, most of which delete the
' old rows and then insert new ones.
Imports DBBase.AppDB
Imports WFEApi.FormDeSerialize
Imports ICSharpCode.TextEditor.Document
Public Class frmTreeviewCheck
    ''' <summary>
    ''' Becomes True only at the end of the confirmed path in TBCheck_Click, just before the form
    ''' closes. It stays False when the user answers No, closes the window, or an exception reaches
    ''' TBCheck_Click's handler. The save routines catch their own errors, so True means the
    ''' dispatch finished, not that every row was written.
    ''' </summary>
    Public booOK As Boolean = False
    ''' <summary>
    ''' Key whose links are edited. Its meaning depends on mType: a role id for TemplateField,
    ''' UI_MODEL and the *_OBJECT types, a user id for USER_ROLES and USER_HEADSHIPS, a template id
    ''' for FORM_ROLES, and an "MID|SID" pair for UI_ROLES. It must be set before Load, because
    ''' getValueTree embeds it in SQL there.
    ''' </summary>
    Public mValue As String = ""
    ''' <summary>
    ''' Selects the query in getValueTree, the builder in get_Tree and the save routine in
    ''' TBCheck_Click. The Hss/Dept/Proj/Temp menu handlers overwrite it and reload, so it can
    ''' change while the form is open.
    ''' </summary>
    Dim mType As String = ""
    ''' <summary>
    ''' Second key used by some types: the template for TemplateField and the BILLC fee types, the
    ''' budget subject compared with SUBJECTF_SUB_BUDGET for BILLC_SUBJECT_FEE_BUDGET, and the
    ''' KSA_SUBACC value for ASS_DATA.
    ''' </summary>
    Public mTemplateID As String = ""
    ''' <summary>
    ''' For hierarchical types getValueTree puts the name column here. For UI_MODEL, getUIModel
    ''' searches this string for each module key to decide which nodes start checked, so the caller
    ''' must fill it first.
    ''' </summary>
    Public mFieldName As String = ""
    Public mFieldID As String = ""
    Public mFieldNameValue As String = ""
    Public mFieldIDValue As String = ""
    ''' <summary>
    ''' getValueTree sets FieldParent, mFieldName, mFieldID, FieldCode and FieldSource together for
    ''' hierarchical types, naming exactly the parent, name, id and code columns and the table of
    ''' the SELECT it builds.
    ''' </summary>
    Public FieldParent As String = ""
    Public FieldCode As String = ""
    Public FieldSource As String = ""
    ''' <summary>
    ''' Counts only the nodes checked from stored data during the last get_Tree. It is reset there
    ''' and shown in the status label. Ticks made later by the user are not counted.
    ''' </summary>
    Dim mCount As Integer = 0
    ''' <summary>
    ''' Tags of the checked nodes, each followed by "▓", in depth-first order. For example, checked
    ''' tags D1 and D2 give "D1▓D2▓". Each save path resets it before traversal. It is public so
    ''' that a caller using USER_HEADSHIPS_TASK or FREET_HEADSHIP, which write nothing, can read the
    ''' selection after close.
    ''' </summary>
    Public mChooseNode As String = ""
    ''' <summary>
    ''' Filled alongside mChooseNode with the node texts in the same order, each followed by "▓", so
    ''' the nth name belongs to the nth tag.
    ''' </summary>
    Public mChooseNodeName As String = ""
    ''' <summary>
    ''' XML that getXmlStruct passes to NodeHandleNew.loadXML. The caller must set it before calling
    ''' getXmlStruct.
    ''' </summary>
    Public mXmlContent As String = ""
    Dim mBooSel As Boolean = False
    ''' <summary>
    ''' When True, checking or unchecking a node in AfterCheck applies the same state to all of its
    ''' descendants. FalseToolStripMenuItem_Click keeps it equal to TrueToolStripMenuItem.Checked.
    ''' </summary>
    Public mChoose As Boolean = True
    ''' <summary>
    ''' Only stores the type and template id. Nothing is loaded until Load, so public fields set
    ''' between construction and showing the form are seen by getValueTree.
    ''' </summary>
    Public Sub New(ByVal sType As String, ByVal sTemplateID As String)

        ' 此调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        mType = sType
        mTemplateID = sTemplateID
    End Sub
    ''' <summary>
    ''' TBCheck, the only control that triggers a save, ends up visible only when G_USER_TYPE is
    ''' "root" or G_ADMIN is True. Other users can browse and tick but cannot save.
    ''' </summary>
    Private Sub frmTreeview_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Select Case G_USER_TYPE
            Case "root"
            Case Else
                TBCheck.Visible = False
        End Select
        If G_ADMIN = True Then
            TBCheck.Visible = True
        End If
        ' The tree is requested after the toolbar state is settled, so a slow background search
        ' never leaves TBCheck in the wrong state.
        getValueTree()

    End Sub
    ''' <summary>
    ''' Builds the query set for mType. Each database branch fills a DatabaseBackDo with a request
    ''' name, this form, the SQL and the table names, then starts the background search. When there
    ''' are two queries, both the SQL and the table names are joined with "|" in the same order, so
    ''' the nth query pairs with the nth table name. get_Tree later reads tables by exactly those
    ''' names.
    ''' </summary>
    Private Sub getValueTree()
        Dim mStringSelect As String = ""
        Select Case mType
            Case "TemplateField"
                ' Reads only the field rights already held by role mValue on template mTemplateID,
                ' under the single table name TROLE_FIELD.
                mStringSelect = "SELECT ROLEF_ROLE,ROLEF_FIELD,ROLEF_TEMPLATE FROM TROLE_FIELD where ROLEF_ROLE='" & SqlValue(mValue) & "' and ROLEF_TEMPLATE='" & SqlValue(mTemplateID) & "'"
                Dim DatabaseBackDo As DatabaseBackDo = New DatabaseBackDo
                DatabaseBackDo.mType = "getTemplateField"
                DatabaseBackDo.mForm = Me
                DatabaseBackDo.mSql = mStringSelect
                DatabaseBackDo.mTable = "TROLE_FIELD"
                DatabaseBackDo.startRunBGSearch()
            Case "UI_MODEL"
                ' The module list is fixed, so it is built straight into the tree with no database
                ' round trip.
                getUIModel()
            Case "SUBJECT_FEE_OBJECT"
                ' Fee subjects are restricted to the shared 'HS_PUBLIC' rows plus rows whose HS
                ' system equals sysParams(5). The same filter shape recurs for departments,
                ' projects, roles and headships.
                FieldParent = "SUBJECTF_PARENT_SUBJECT"
                mFieldName = "SUBJECTF_NAME"
                mFieldID = "SUBJECTF_ID"
                FieldCode = "SUBJECTF_CODE"
                FieldSource = "TSUBJECT_FEE"
                Dim mSqlSUBJECT_FEE As String = "select " & FieldParent & "," & mFieldName & "," & mFieldID & "," _
                    & FieldCode & " from " & FieldSource & " where SUBJECTF_HS_SYSTEM in('HS_PUBLIC','" & SqlValue(sysParams(5)) & "')"
                ' Fetches the role's existing S_FEE links. getTreeViewSFEEObject checks each
                ' subject whose id appears here as ROLEO_OBJECT.
                Dim mStringSelect_S_FEE As String = "SELECT ROLEO_ROLE, ROLEO_OBJECT, ROLEO_OBJECT_CATALOG FROM TROLE_OBJ where ROLEO_OBJECT_CATALOG='S_FEE' and  ROLEO_ROLE='" & SqlValue(mValue) & "'"
                Dim DatabaseBackDo As DatabaseBackDo = New DatabaseBackDo
                DatabaseBackDo.mType = "getSUBJECT_FEE_OBJECT"
                DatabaseBackDo.mForm = Me
                ' Order matters: the first name, TSUBJECT_FEE, is the table getTreeViewSFEEObject
                ' walks, and the second, TROLE_OBJ, is the one it checks against.
                DatabaseBackDo.mSql = mSqlSUBJECT_FEE & "|" & mStringSelect_S_FEE
                DatabaseBackDo.mTable = "TSUBJECT_FEE|TROLE_OBJ"
                DatabaseBackDo.startRunBGSearch()
            Case "DEPARTMENT_OBJECT"
                FieldParent = "DEPARTMENT_PARENT_DEPT"
                mFieldName = "DEPARTMENT_NAME"
                mFieldID = "DEPARTMENT_ID"
                FieldCode = "DEPARTMENT_CODE"
                FieldSource = "TDEPARTMENT"
                Dim msqlTDEPARTMENT As String = "select " & FieldParent & "," & mFieldName & "," & mFieldID & "," _
                    & FieldCode & " from " & FieldSource & " where DEPARTMENT_HS_SYSTEM in('HS_PUBLIC','" & SqlValue(sysParams(5)) & "')"
                ' Same pattern with catalog 'DEPT'. getTreeViewDeptObject reads TDEPARTMENT and
                ' TROLE_OBJ by these names.
                Dim mStringSelect_DEPT As String = "SELECT ROLEO_ROLE, ROLEO_OBJECT, ROLEO_OBJECT_CATALOG FROM TROLE_OBJ where ROLEO_OBJECT_CATALOG='DEPT' and  ROLEO_ROLE='" & SqlValue(mValue) & "'"
                Dim DatabaseBackDo As DatabaseBackDo = New DatabaseBackDo
                DatabaseBackDo.mType = "getDEPARTMENT_OBJECT"
                DatabaseBackDo.mForm = Me
                DatabaseBackDo.mSql = msqlTDEPARTMENT & "|" & mStringSelect_DEPT
                DatabaseBackDo.mTable = "TDEPARTMENT|TROLE_OBJ"
                DatabaseBackDo.startRunBGSearch()
            Case "TPROJECT_OBJECT"
                FieldParent = "PROJECT_PARENT_PRJ"
                mFieldName = "PROJECT_NAME"
                mFieldID = "PROJECT_ID"
                FieldCode = "PROJECT_CODE"
                FieldSource = "TPROJECT"
                Dim msqlTPROJECT As String = "select " & FieldParent & "," & mFieldName & "," & mFieldID & "," _
                    & FieldCode & " from " & FieldSource & " where PROJECT_HS_SYSTEM in('HS_PUBLIC','" & SqlValue(sysParams(5)) & "')"
                ' Same pattern with catalog 'PROJ', read by getTreeViewProjObject as TPROJECT and
                ' TROLE_OBJ.
                Dim mStringSelect_PROJ As String = "SELECT ROLEO_ROLE, ROLEO_OBJECT, ROLEO_OBJECT_CATALOG FROM TROLE_OBJ where ROLEO_OBJECT_CATALOG='PROJ' and  ROLEO_ROLE='" & SqlValue(mValue) & "'"
                Dim DatabaseBackDo As DatabaseBackDo = New DatabaseBackDo
                DatabaseBackDo.mType = "getTPROJECT_OBJECT"
                DatabaseBackDo.mForm = Me
                DatabaseBackDo.mSql = msqlTPROJECT & "|" & mStringSelect_PROJ
                DatabaseBackDo.mTable = "TPROJECT|TROLE_OBJ"
                DatabaseBackDo.startRunBGSearch()
            Case "THS_SYSTEM_OBJECT"
                ' Accounting systems carry no HS filter and no parent column, so every row is
                ' listed and get_Tree builds a flat list.
                Dim msqlTHS_SYSTEM As String = "SELECT HSS_ID, HSS_CODE, HSS_NAME  FROM  THS_SYSTEM"
                Dim mStringSelect_HSS As String = "SELECT ROLEO_ROLE, ROLEO_OBJECT, ROLEO_OBJECT_CATALOG FROM TROLE_OBJ where ROLEO_OBJECT_CATALOG='HSS' and  ROLEO_ROLE='" & SqlValue(mValue) & "'"
                Dim DatabaseBackDo As DatabaseBackDo = New DatabaseBackDo
                DatabaseBackDo.mType = "getTHS_SYSTEM_OBJECT"
                DatabaseBackDo.mForm = Me
                DatabaseBackDo.mSql = msqlTHS_SYSTEM & "|" & mStringSelect_HSS
                DatabaseBackDo.mTable = "THS_SYSTEM|TROLE_OBJ"
                DatabaseBackDo.startRunBGSearch()
            Case "TTEMPLATE_OBJECT"
                ' Only active forms (FORM_ACTIVE='Y') are offered. Ids of the role's existing
                ' TEMPLATE links come back in TROLE_OBJ.
                Dim msqlTForm As String = "SELECT  FORM_ID, FORM_CODE, FORM_NAME, FORM_REMARK, FORM_TYPE FROM  TFORM where FORM_ACTIVE='Y'"
                Dim mStringSelect_TEMPLATE As String = "SELECT ROLEO_ROLE, ROLEO_OBJECT, ROLEO_OBJECT_CATALOG FROM TROLE_OBJ where ROLEO_OBJECT_CATALOG='TEMPLATE' and  ROLEO_ROLE='" & SqlValue(mValue) & "'"
                Dim DatabaseBackDo As DatabaseBackDo = New DatabaseBackDo
                DatabaseBackDo.mType = "getTTEMPLATE_OBJECT"
                DatabaseBackDo.mForm = Me
                DatabaseBackDo.mSql = msqlTForm & "|" & mStringSelect_TEMPLATE
                DatabaseBackDo.mTable = "TFORM|TROLE_OBJ"
                DatabaseBackDo.startRunBGSearch()
            Case "REPORT_OBJECT"
                ' All active report rows are fetched, not just the selectable ones. get_Tree lists
                ' only UIN_CLASS='M' rows but needs the others to label each entry with its
                ' parent's name through getReportUp.
                Dim msqlTUI As String = "SELECT UIN_ID, UIN_NAME, UIN_PARENT, UIN_ROLE, UIN_TYPE, UIN_CLASS FROM  TUI_NEW WHERE  (UIN_TYPE = 'report') and UIN_ACTIVE='Y' order by UIN_PARENT"
                Dim mStringSelect_REPORT As String = "SELECT ROLEO_ROLE, ROLEO_OBJECT, ROLEO_OBJECT_CATALOG FROM TROLE_OBJ where ROLEO_OBJECT_CATALOG='REPORT' and  ROLEO_ROLE='" & SqlValue(mValue) & "'"
                Dim DatabaseBackDo As DatabaseBackDo = New DatabaseBackDo
                DatabaseBackDo.mType = "getREPORT_OBJECT"
                DatabaseBackDo.mForm = Me
                DatabaseBackDo.mSql = msqlTUI & "|" & mStringSelect_REPORT
                DatabaseBackDo.mTable = "TUI_NEW|TROLE_OBJ"
                DatabaseBackDo.startRunBGSearch()
            Case "EXDATA_OBJECT"
                ' Rows of UIN_TYPE 'other' are handled exactly like reports, with catalog
                ' 'EXDATA'.
                Dim msqlTUI As String = "SELECT UIN_ID, UIN_NAME, UIN_PARENT, UIN_ROLE, UIN_TYPE, UIN_CLASS FROM  TUI_NEW WHERE  (UIN_TYPE = 'other') order by UIN_PARENT"
                Dim mStringSelect_EXDATA As String = "SELECT ROLEO_ROLE, ROLEO_OBJECT, ROLEO_OBJECT_CATALOG FROM TROLE_OBJ where ROLEO_OBJECT_CATALOG='EXDATA' and  ROLEO_ROLE='" & SqlValue(mValue) & "'"
                Dim DatabaseBackDo As DatabaseBackDo = New DatabaseBackDo
                DatabaseBackDo.mType = "getEXDATA_OBJECT"
                DatabaseBackDo.mForm = Me
                DatabaseBackDo.mSql = msqlTUI & "|" & mStringSelect_EXDATA
                DatabaseBackDo.mTable = "TUI_NEW|TROLE_OBJ"
                DatabaseBackDo.startRunBGSearch()
            Case "USER_ROLES"
                Dim msqlTRoles As String = "SELECT ROLE_ID, ROLE_CODE, ROLE_NAME, ROLE_DESC, ROLE_ACTIVE  FROM TROLE" _
                    & " where  ROLE_HS_SYSTEM in ('HS_PUBLIC','" & SqlValue(sysParams(5)) & "') and ROLE_ACTIVE='Y'"
                ' Roles already held by user mValue. get_Tree matches each active role id against
                ' ROLEU_ROLE.
                Dim msqlUser As String = "SELECT ROLEU_ROLE FROM TROLE_USER where ROLEU_USER='" & SqlValue(mValue) & "'"
                Dim DatabaseBackDo As DatabaseBackDo = New DatabaseBackDo
                DatabaseBackDo.mType = "getUSER_ROLES"
                DatabaseBackDo.mForm = Me
                DatabaseBackDo.mSql = msqlTRoles & "|" & msqlUser
                DatabaseBackDo.mTable = "TROLE|TROLE_USER"
                DatabaseBackDo.startRunBGSearch()
            Case "FORM_ROLES"
                Dim msqlTRoles As String = "SELECT ROLE_ID, ROLE_CODE, ROLE_NAME, ROLE_DESC, ROLE_ACTIVE  FROM TROLE" _
                    & " where  ROLE_HS_SYSTEM in ('HS_PUBLIC','" & SqlValue(sysParams(5)) & "') and ROLE_ACTIVE='Y'"
                ' The direction is reversed here: the template mValue is fixed as ROLEO_OBJECT,
                ' and the roles linked to it are what get pre-checked.
                Dim msqlUser As String = "SELECT ROLEO_ROLE, ROLEO_OBJECT, ROLEO_OBJECT_CATALOG FROM TROLE_OBJ" _
                    & " where ROLEO_OBJECT_CATALOG='TEMPLATE' and  ROLEO_OBJECT='" & SqlValue(mValue) & "'"
                Dim DatabaseBackDo As DatabaseBackDo = New DatabaseBackDo
                DatabaseBackDo.mType = "getFORM_ROLES"
                DatabaseBackDo.mForm = Me
                DatabaseBackDo.mSql = msqlTRoles & "|" & msqlUser
                DatabaseBackDo.mTable = "TROLE|TROLE_OBJ"
                DatabaseBackDo.startRunBGSearch()
            Case "UI_ROLES"
                Dim msqlTRoles As String = "SELECT ROLE_ID, ROLE_CODE, ROLE_NAME, ROLE_DESC, ROLE_ACTIVE  FROM TROLE" _
                    & " where ROLE_HS_SYSTEM in ('HS_PUBLIC','" & SqlValue(sysParams(5)) & "') and ROLE_ACTIVE='Y'"
                Dim DatabaseBackDo As DatabaseBackDo = New DatabaseBackDo
                DatabaseBackDo.mType = "getUI_ROLES"
                DatabaseBackDo.mForm = Me
                ' Only the role list is queried. The current rights of the UI entry are read in
                ' get_Tree from G_Main.UIDs instead.
                DatabaseBackDo.mSql = msqlTRoles
                DatabaseBackDo.mTable = "TROLE"
                DatabaseBackDo.startRunBGSearch()
            Case "USER_HEADSHIPS"
                FieldParent = "HEADSHIP_PARENT_HEADSHIP"
                mFieldName = "HEADSHIP_NAME"
                mFieldID = "HEADSHIP_ID"
                FieldCode = "HEADSHIP_CODE"
                FieldSource = "THEADSHIP"
                Dim msqlTHEADSHIP As String = "select " & FieldParent & "," & mFieldName & "," & mFieldID & "," _
                    & FieldCode & " from " & FieldSource & " where HEADSHIP_HS_SYSTEM in ('HS_PUBLIC','" & SqlValue(sysParams(5)) & "')"
                ' Headships already held by user mValue, used by getTreeViewUserHeadships for
                ' pre-checking.
                Dim mSql_UH As String = "SELECT USERH_USER, USERH_HEADSHIP FROM  TUSER_HEADSHIP where USERH_USER='" & SqlValue(mValue) & "'"
                Dim DatabaseBackDo As DatabaseBackDo = New DatabaseBackDo
                DatabaseBackDo.mType = "getUSER_HEADSHIPS"
                DatabaseBackDo.mForm = Me
                DatabaseBackDo.mSql = msqlTHEADSHIP & "|" & mSql_UH
                DatabaseBackDo.mTable = "THEADSHIP|TUSER_HEADSHIP"
                DatabaseBackDo.startRunBGSearch()
            Case "USER_HEADSHIPS_TASK", "FREET_HEADSHIP"
                FieldParent = "HEADSHIP_PARENT_HEADSHIP"
                mFieldName = "HEADSHIP_NAME"
                mFieldID = "HEADSHIP_ID"
                FieldCode = "HEADSHIP_CODE"
                FieldSource = "THEADSHIP"
                Dim msqlTHEADSHIP As String = "select " & FieldParent & "," & mFieldName & "," & mFieldID & "," _
                    & FieldCode & " from " & FieldSource & " where HEADSHIP_HS_SYSTEM in ('HS_PUBLIC','" & SqlValue(sysParams(5)) & "')"
                Dim DatabaseBackDo As DatabaseBackDo = New DatabaseBackDo
                DatabaseBackDo.mType = "getUSER_HEADSHIPS_TASK"
                DatabaseBackDo.mForm = Me
                ' Nothing follows the "|" in either the SQL or the table names, so no stored
                ' selection is loaded and getTreeViewUserHeadships_task builds the tree with every
                ' node unchecked.
                DatabaseBackDo.mSql = msqlTHEADSHIP & "|"
                DatabaseBackDo.mTable = "THEADSHIP|"
                DatabaseBackDo.startRunBGSearch()

            Case "BILL_DEPARTMENT"
                FieldParent = "DEPARTMENT_PARENT_DEPT"
                mFieldName = "DEPARTMENT_NAME"
                mFieldID = "DEPARTMENT_ID"
                FieldCode = "DEPARTMENT_CODE"
                FieldSource = "VTEMPLATE_DEPARTMENT_TREE"
                mStringSelect = "select " & FieldParent & "," & mFieldName & "," & mFieldID & "," _
                    & FieldCode & " from " & FieldSource
            Case "BILL_PROJECT"
                FieldParent = "PROJECT_PARENT_PRJ"
                mFieldName = "PROJECT_NAME"
                mFieldID = "PROJECT_ID"
                FieldCode = "PROJECT_CODE"
                FieldSource = "VTEMPLATE_PROJECT_TREE"
                mStringSelect = "select " & FieldParent & "," & mFieldName & "," & mFieldID & "," _
                    & FieldCode & " from " & FieldSource
            Case "BILL_HEADSHIP"
                FieldParent = "HEADSHIP_PARENT_HEADSHIP"
                mFieldName = "HEADSHIP_NAME"
                mFieldID = "HEADSHIP_ID"
                FieldCode = "HEADSHIP_CODE"
                FieldSource = "THEADSHIP"
                mStringSelect = "select " & FieldParent & "," & mFieldName & "," & mFieldID & "," _
                    & FieldCode & " from " & FieldSource
            Case "BILLC_SUBJECT_FEE"
                FieldParent = "SUBJECTF_PARENT_SUBJECT"
                mFieldName = "SUBJECTF_NAME"
                mFieldID = "SUBJECTF_ID"
                FieldCode = "SUBJECTF_CODE"
                FieldSource = "TSUBJECT_FEE"
                ' Active fee subjects plus the fee links of template mTemplateID. get_Tree has no
                ' case of its own for this type, so its Case Else calls getTreeView, which reads
                ' Tables(0) and TTEMPLATE_FEE.
                Dim mStringSelect_Template As String = "SELECT SUBJECTF_ID, SUBJECTF_CODE, SUBJECTF_NAME, SUBJECTF_HS_SYSTEM, SUBJECTF_PARENT_SUBJECT,SUBJECTF_ACTIVE  FROM  TSUBJECT_FEE " _
                    & " where SUBJECTF_ACTIVE='Y' and ( SUBJECTF_HS_SYSTEM = 'HS_PUBLIC' OR SUBJECTF_HS_SYSTEM = '" & SqlValue(sysParams(5)) & "')"
                Dim mStringSelect_Fee As String = "SELECT TEMPLATE_FEE_TEMPLATE, TEMPLATE_FEE_FEE  FROM  TTEMPLATE_FEE" _
                    & " where TEMPLATE_FEE_TEMPLATE='" & SqlValue(mTemplateID) & "'"
                mStringSelect = mStringSelect_Template & "|" & mStringSelect_Fee
                Dim DatabaseBackDo As DatabaseBackDo = New DatabaseBackDo
                DatabaseBackDo.mType = "getBillFeeTreeCheck"
                DatabaseBackDo.mForm = Me
                DatabaseBackDo.mSql = mStringSelect
                DatabaseBackDo.mTable = "TSUBJECT_FEE|TTEMPLATE_FEE"
                DatabaseBackDo.startRunBGSearch()
            Case "BILLC_BUDGET_FEE"
                FieldParent = "SUBJECTB_PARENT_SUBJECT"
                mFieldName = "SUBJECTB_NAME"
                mFieldID = "SUBJECTB_ID"
                FieldCode = "SUBJECTB_CODE"
                FieldSource = "TSUBJECT_BUDGET"
                ' Same layout as BILLC_SUBJECT_FEE but with budget subjects. The links still come
                ' from TTEMPLATE_FEE, and the request name getBillFeeTreeCheck is shared.
                Dim mStringSelect_Template As String = "SELECT SUBJECTB_ID, SUBJECTB_CODE, SUBJECTB_NAME, SUBJECTB_HS_SYSTEM, SUBJECTB_PARENT_SUBJECT,SUBJECTB_ACTIVE  FROM  TSUBJECT_BUDGET " _
                    & " where SUBJECTB_ACTIVE='Y' and ( SUBJECTB_HS_SYSTEM = 'HS_PUBLIC' OR SUBJECTB_HS_SYSTEM = '" & SqlValue(sysParams(5)) & "')"
                Dim mStringSelect_Fee As String = "SELECT TEMPLATE_FEE_TEMPLATE, TEMPLATE_FEE_FEE  FROM  TTEMPLATE_FEE" _
                    & " where TEMPLATE_FEE_TEMPLATE='" & SqlValue(mTemplateID) & "'"
                mStringSelect = mStringSelect_Template & "|" & mStringSelect_Fee
                Dim DatabaseBackDo As DatabaseBackDo = New DatabaseBackDo
                DatabaseBackDo.mType = "getBillFeeTreeCheck"
                DatabaseBackDo.mForm = Me
                DatabaseBackDo.mSql = mStringSelect
                DatabaseBackDo.mTable = "TSUBJECT_BUDGET|TTEMPLATE_FEE"
                DatabaseBackDo.startRunBGSearch()
            Case "BILLC_SUBJECT_FEE_BUDGET"
                FieldParent = "SUBJECTF_PARENT_SUBJECT"
                mFieldName = "SUBJECTF_NAME"
                mFieldID = "SUBJECTF_ID"
                FieldCode = "SUBJECTF_CODE"
                FieldSource = "TSUBJECT_FEE"
                ' The first query reads leaf subjects from VSUBJECT_FEE_LEAF, but its table name
                ' is TSUBJECT_FEE_LEAF, which is the key get_Tree uses. The second query loads all
                ' active fee subjects as table index 1 so that getAllTreePath can walk up their
                ' parents.
                Dim mStringSelect_Template As String = "Select  SUBJECTF_REMARK,SUBJECTF_NAME,SUBJECTF_ID,SUBJECTF_CODE,SUBJECTF_SUB_BUDGET " _
                    & " From VSUBJECT_FEE_LEAF " _
                    & " where SUBJECTF_ACTIVE='Y' and ( SUBJECTF_HS_SYSTEM = 'HS_PUBLIC' OR SUBJECTF_HS_SYSTEM = '" & SqlValue(sysParams(5)) & "')"
                Dim mStringSelect_Fee As String = "SELECT  SUBJECTF_ID, SUBJECTF_CODE, SUBJECTF_NAME,SUBJECTF_PARENT_SUBJECT,SUBJECTF_SUB_ACC," _
                & " SUBJECTF_SUB_BUDGET" _
                & " FROM  TSUBJECT_FEE where SUBJECTF_HS_SYSTEM in ('HS_PUBLIC','" & SqlValue(sysParams(5)) & "') " _
                & " and SUBJECTF_ACTIVE='Y'"
                mStringSelect = mStringSelect_Template & "|" & mStringSelect_Fee
                Dim DatabaseBackDo As DatabaseBackDo = New DatabaseBackDo
                DatabaseBackDo.mType = "getBILLC_SUBJECT_FEE_BUDGET"
                DatabaseBackDo.mForm = Me
                DatabaseBackDo.mSql = mStringSelect
                DatabaseBackDo.mTable = "TSUBJECT_FEE_LEAF|TSUBJECT_FEE"
                DatabaseBackDo.startRunBGSearch()
            Case "ASS_DATA"
                ' Lists every item type together with the links of subaccount mTemplateID, matched
                ' in get_Tree through KSA_KDITEM.
                Dim mStringSelect_Template As String = "SELECT  KD_ITEMT_CODE, KD_ITEMT_NAME  FROM TKD_ITEM_TYPE"
                Dim mStringSelectKsa As String = "SELECT  KSA_KDITEM, KSA_SUBACC FROM  TKDITEM_SUBACC where KSA_SUBACC='" & SqlValue(mTemplateID) & "'"
                Dim DatabaseBackDo As DatabaseBackDo = New DatabaseBackDo
                DatabaseBackDo.mType = "getASS_DATA"
                DatabaseBackDo.mForm = Me
                DatabaseBackDo.mSql = mStringSelect_Template & "|" & mStringSelectKsa
                DatabaseBackDo.mTable = "TKD_ITEM_TYPE|TKDITEM_SUBACC"
                DatabaseBackDo.startRunBGSearch()
        End Select
    End Sub
    ''' <summary>
    ''' Checks every node, top level first. Each assignment raises AfterCheck, which colours the
    ''' node red.
    ''' </summary>
    Private Sub ToolStripButton13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton13.Click
        SetSubtreeChecked(TreeView.Nodes, True)
    End Sub

    ''' <summary>
    ''' Unchecks every node the same way. AfterCheck turns each one black.
    ''' </summary>
    Private Sub ToolStripButton14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton14.Click
        SetSubtreeChecked(TreeView.Nodes, False)
    End Sub

    ''' <summary>
    ''' Builds eight fixed top-level module nodes, each with key and Tag equal to its module name. A
    ''' node starts checked when its key occurs anywhere in mFieldName. For example,
    ''' "budget▓report▓", the form saveUI_Model writes, checks budget and report. The match is a
    ''' plain substring test, so the separators play no part in it.
    ''' </summary>
    Private Sub getUIModel()
        TreeView.Nodes.Clear()
        '3) netbank； "网银管理"
        '5) budget；   "账务"
        '6) report；    "报表"
        '7) basicdata； "基础数据"
        '8) exdata；  "扩充數據"
        '9) formwf；   "表單流程"
        '10) customer；   "客戶管理"

        If mFieldName.IndexOf("myself") > -1 Then
            ' Setting Checked raises AfterCheck, which turns the node red. The node has no
            ' children yet, so the cascade has nothing to touch.
            Dim tNode0 As TreeNode = TreeView.Nodes.Add("myself", "个人设置", 1, 0)
            tNode0.Checked = True
            tNode0.Tag = "myself"
        Else
            Dim tNode0 As TreeNode = TreeView.Nodes.Add("myself", "个人设置", 1, 0)
            tNode0.Tag = "myself"
        End If
        If mFieldName.IndexOf("netbank") > -1 Then
            Dim tNode0 As TreeNode = TreeView.Nodes.Add("netbank", "网银管理", 1, 0)
            tNode0.Checked = True
            tNode0.Tag = "netbank"
        Else
            Dim tNode0 As TreeNode = TreeView.Nodes.Add("netbank", "网银管理", 1, 0)
            tNode0.Tag = "netbank"
        End If
        If mFieldName.IndexOf("budget") > -1 Then
            Dim tNode0 As TreeNode = TreeView.Nodes.Add("budget", "账务管理", 1, 0)
            tNode0.Checked = True
            tNode0.Tag = "budget"
        Else
            Dim tNode0 As TreeNode = TreeView.Nodes.Add("budget", "账务管理", 1, 0)
            tNode0.Tag = "budget"
        End If
        If mFieldName.IndexOf("report") > -1 Then
            Dim tNode0 As TreeNode = TreeView.Nodes.Add("report", "报表管理", 1, 0)
            tNode0.Checked = True
            tNode0.Tag = "report"
        Else
            Dim tNode0 As TreeNode = TreeView.Nodes.Add("report", "报表管理", 1, 0)
            tNode0.Tag = "report"
        End If
        If mFieldName.IndexOf("basicdata") > -1 Then
            Dim tNode0 As TreeNode = TreeView.Nodes.Add("basicdata", "基础数据", 1, 0)
            tNode0.Checked = True
            tNode0.Tag = "basicdata"
        Else
            Dim tNode0 As TreeNode = TreeView.Nodes.Add("basicdata", "基础数据", 1, 0)
            tNode0.Tag = "basicdata"
        End If
        If mFieldName.IndexOf("exdata") > -1 Then
            Dim tNode0 As TreeNode = TreeView.Nodes.Add("exdata", "扩展数据", 1, 0)
            tNode0.Checked = True
            tNode0.Tag = "exdata"
        Else
            Dim tNode0 As TreeNode = TreeView.Nodes.Add("exdata", "扩展数据", 1, 0)
            tNode0.Tag = "exdata"
        End If
        If mFieldName.IndexOf("formwf") > -1 Then
            Dim tNode0 As TreeNode = TreeView.Nodes.Add("formwf", "表单流程", 1, 0)
            tNode0.Checked = True
            tNode0.Tag = "formwf"
        Else
            Dim tNode0 As TreeNode = TreeView.Nodes.Add("formwf", "表单流程", 1, 0)
            tNode0.Tag = "formwf"
        End If
        If mFieldName.IndexOf("customer") > -1 Then
            Dim tNode0 As TreeNode = TreeView.Nodes.Add("customer", "客户管理", 1, 0)
            tNode0.Checked = True
            tNode0.Tag = "customer"
        Else
            Dim tNode0 As TreeNode = TreeView.Nodes.Add("customer", "客户管理", 1, 0)
            tNode0.Tag = "customer"
        End If
        ' Hides PictureBox2 once the tree is ready, as get_Tree and getXmlStruct also do.
        PictureBox2.Visible = False
    End Sub
    ''' <summary>
    ''' Public entry point that turns a loaded DataSet into nodes according to mType. Its parameters
    ''' shadow the form fields of the same names, so the values passed in, not the fields, choose
    ''' the columns. The dataset's table names must match the ones getValueTree gave as mTable.
    ''' </summary>
    Public Sub get_Tree(ByVal ds As DataSet, ByVal FieldParent As String, ByVal FieldName As String, _
    ByVal FieldID As String, ByVal FieldCode As String)

        Me.TreeView.Nodes.Clear()
        ' Resets mCount so the status label reflects only this load.
        mCount = 0
        ' With a null DataSet the tree stays empty, TreeView.Tag is left unchanged, and the label
        ' shows 0.
        If Not ds Is Nothing Then
            Select Case mType
                Case "DEPARTMENT_OBJECT"
                    ' The hierarchical builders start with ParentID "" and no parent node, so the
                    ' root rows are those whose parent column holds an empty string.
                    getTreeViewDeptObject("", Nothing, FieldParent, FieldName, FieldID, FieldCode, ds, Me.TreeView)
                Case "SUBJECT_FEE_OBJECT"
                    getTreeViewSFEEObject("", Nothing, FieldParent, FieldName, FieldID, FieldCode, ds, Me.TreeView)
                Case "TPROJECT_OBJECT"
                    getTreeViewProjObject("", Nothing, FieldParent, FieldName, FieldID, FieldCode, ds, Me.TreeView)
                Case "USER_HEADSHIPS"
                    getTreeViewUserHeadships("", Nothing, FieldParent, FieldName, FieldID, FieldCode, ds, Me.TreeView)
                Case "USER_HEADSHIPS_TASK", "FREET_HEADSHIP"
                    getTreeViewUserHeadships_task("", Nothing, FieldParent, FieldName, FieldID, FieldCode, ds, Me.TreeView)
                Case "THS_SYSTEM_OBJECT"
                    Try
                        ' Flat-list pattern shared by the cases below: one top-level node per row,
                        ' with the id in Tag. A node is checked and counted when the link table
                        ' holds a matching row. Every node gets the key "", so a selection can
                        ' only be read back through Tag.
                        If ds.Tables("THS_SYSTEM").Rows.Count > 0 Then
                            Dim temp_row As DataRow
                            For Each temp_row In ds.Tables("THS_SYSTEM").Rows
                                Dim temp_tn As TreeNode = Me.TreeView.Nodes.Add("", temp_row("HSS_NAME").ToString, 1, 0)
                                temp_tn.Tag = temp_row("HSS_ID").ToString
                                If ds.Tables("TROLE_OBJ").Select("ROLEO_OBJECT_CATALOG='HSS' and " & _
                                  "  ROLEO_OBJECT='" & temp_row("HSS_ID").ToString & "'").Length > 0 Then
                                    temp_tn.ForeColor = Color.Red
                                    temp_tn.Checked = True
                                    mCount += 1
                                End If
                            Next
                        End If
                    Catch ex As Exception
                        ' An exception stops the loop, and the nodes added before it stay in the
                        ' tree.
                        ShowStandardError(ex, "获取核算体系对象出错！")
                    End Try
                Case "TTEMPLATE_OBJECT"
                    Try
                        If ds.Tables("TFORM").Rows.Count > 0 Then
                            Dim temp_row As DataRow
                            For Each temp_row In ds.Tables("TFORM").Rows
                                Dim temp_tn As TreeNode = Me.TreeView.Nodes.Add("", temp_row("FORM_NAME").ToString & _
                                                     " (" & temp_row("FORM_CODE").ToString & ")", 1, 0)
                                temp_tn.Tag = temp_row("FORM_ID").ToString
                                If ds.Tables("TROLE_OBJ").Select("ROLEO_OBJECT_CATALOG='TEMPLATE' and" & _
                                  " ROLEO_OBJECT='" & temp_row("FORM_ID").ToString & "'").Length > 0 Then
                                    temp_tn.ForeColor = Color.Red
                                    temp_tn.Checked = True
                                    mCount += 1
                                End If
                            Next
                        End If
                    Catch ex As Exception
                        ShowStandardError(ex, "获取模板对象出错！")
                    End Try
                Case "REPORT_OBJECT"
                    Try
                        If ds.Tables("TUI_NEW").Rows.Count > 0 Then
                            Dim temp_rows() As DataRow
                            ' Only UIN_CLASS='M' rows become nodes. Each label is "name (parent
                            ' name)", and the parent name is empty when getReportUp finds no
                            ' parent row.
                            temp_rows = ds.Tables("TUI_NEW").Select("UIN_CLASS='M'")
                            For i = 0 To temp_rows.Length - 1
                                With temp_rows(i)
                                    Dim temp_tn As TreeNode = Me.TreeView.Nodes.Add("", .Item("UIN_NAME").ToString & _
                                                                                    " (" & getReportUp(ds, .Item("UIN_PARENT").ToString) & ")", 1, 0)
                                    temp_tn.Tag = .Item("UIN_ID").ToString
                                    If ds.Tables("TROLE_OBJ").Select("ROLEO_OBJECT_CATALOG='REPORT' and" & _
                                      " ROLEO_OBJECT='" & .Item("UIN_ID").ToString & "'").Length > 0 Then
                                        temp_tn.ForeColor = Color.Red
                                        temp_tn.Checked = True
                                        mCount += 1
                                    End If
                                End With
                            Next
                        End If
                    Catch ex As Exception
                        ShowStandardError(ex, "获取报表对象出错！")
                    End Try
                Case "EXDATA_OBJECT"
                    Try
                        If ds.Tables("TUI_NEW").Rows.Count > 0 Then
                            Dim temp_rows() As DataRow
                            temp_rows = ds.Tables("TUI_NEW").Select("UIN_CLASS='M'")
                            For i = 0 To temp_rows.Length - 1
                                With temp_rows(i)
                                    Dim temp_tn As TreeNode = Me.TreeView.Nodes.Add("", .Item("UIN_NAME").ToString & _
                                                                                    " (" & getReportUp(ds, .Item("UIN_PARENT").ToString) & ")", 1, 0)
                                    temp_tn.Tag = .Item("UIN_ID").ToString
                                    If ds.Tables("TROLE_OBJ").Select("ROLEO_OBJECT_CATALOG='EXDATA' and" & _
                                      " ROLEO_OBJECT='" & .Item("UIN_ID").ToString & "'").Length > 0 Then
                                        temp_tn.ForeColor = Color.Red
                                        temp_tn.Checked = True
                                        mCount += 1
                                    End If
                                End With
                            Next
                        End If
                    Catch ex As Exception
                        ShowStandardError(ex, "获取扩展数据对象出错！")
                    End Try
                Case "USER_ROLES"
                    Try
                        If ds.Tables("TROLE").Rows.Count > 0 Then
                            Dim temp_row As DataRow
                            For Each temp_row In ds.Tables("TROLE").Rows
                                Dim temp_tn As TreeNode = Me.TreeView.Nodes.Add("", temp_row("ROLE_NAME").ToString, 1, 0)
                                temp_tn.Tag = temp_row("ROLE_ID").ToString
                                ' A role is pre-checked when user mValue already has a TROLE_USER
                                ' row for it.
                                If ds.Tables("TROLE_USER").Select("ROLEU_ROLE='" & temp_row("ROLE_ID").ToString & "'").Length > 0 Then
                                    temp_tn.ForeColor = Color.Red
                                    temp_tn.Checked = True
                                    mCount += 1
                                End If
                            Next
                        End If
                    Catch ex As Exception
                        ShowStandardError(ex, "获取用户角色出错！")
                    End Try
                Case "FORM_ROLES"
                    Try
                        If ds.Tables("TROLE").Rows.Count > 0 Then
                            Dim temp_row As DataRow
                            For Each temp_row In ds.Tables("TROLE").Rows
                                Dim temp_tn As TreeNode = Me.TreeView.Nodes.Add("", temp_row("ROLE_NAME").ToString, 1, 0)
                                temp_tn.Tag = temp_row("ROLE_ID").ToString
                                ' Matching the role alone is enough here, because the TROLE_OBJ
                                ' query already kept only rows for template mValue.
                                If ds.Tables("TROLE_OBJ").Select("ROLEO_ROLE='" & temp_row("ROLE_ID").ToString & "'").Length > 0 Then
                                    temp_tn.ForeColor = Color.Red
                                    temp_tn.Checked = True
                                    mCount += 1
                                End If
                            Next
                        End If
                    Catch ex As Exception
                        ShowStandardError(ex, "获取用户角色出错！")
                    End Try

                Case "UI_ROLES"
                    Try
                        If ds.Tables("TROLE").Rows.Count > 0 Then

                            ' A role counts as granted on this UI entry when its id sits between
                            ' "▓" marks in UI_RIGHT of the G_Main.UIDs row for the MID/SID pair
                            ' split from mValue.
                            Dim dsTREE As DataSet = G_Main.UIDs
                            Dim temp_row As DataRow
                            For Each temp_row In ds.Tables("TROLE").Rows
                                Dim temp_tn As TreeNode = Me.TreeView.Nodes.Add("", temp_row("ROLE_NAME").ToString, 1, 0)
                                temp_tn.Tag = temp_row("ROLE_ID").ToString
                                ' The "▓" marks on both sides keep ids apart: with UI_RIGHT
                                ' "▓R1▓▓R12▓", the pattern '%▓R1▓%' matches R1 only, and the
                                ' pattern for R2 matches nothing. An mValue without "|" makes
                                ' Split(...)(1) throw, and the handler below reports it.
                                If dsTREE.Tables(0).Select("UI_RIGHT like '%▓" & temp_row("ROLE_ID").ToString & "▓%' and UI_MID='" & mValue.Split("|")(0) & "' and  UI_SID='" & mValue.Split("|")(1) & "'").Length > 0 Then
                                    temp_tn.ForeColor = Color.Red
                                    temp_tn.Checked = True
                                    mCount += 1
                                End If
                            Next
                        End If
                    Catch ex As Exception
                        ShowStandardError(ex, "获取用户角色出错！")
                    End Try
                Case "BILLC_SUBJECT_FEE_BUDGET"
                    Try
                        If ds.Tables("TSUBJECT_FEE_LEAF").Rows.Count > 0 Then
                            Dim temp_row As DataRow
                            For Each temp_row In ds.Tables("TSUBJECT_FEE_LEAF").Rows
                                ' Leaf subjects form a flat list, so each label carries its
                                ' ancestry from getAllTreePath followed by the code in
                                ' parentheses. The remark is shown as a tooltip.
                                Dim temp_tn As TreeNode = Me.TreeView.Nodes.Add("", _
                                 getAllTreePath(ds, 1, "SUBJECTF_ID", temp_row("SUBJECTF_ID").ToString, _
                                 "SUBJECTF_NAME", "SUBJECTF_PARENT_SUBJECT") _
                                 & "(" & temp_row("SUBJECTF_CODE").ToString & ")", 1, 0)
                                temp_tn.Tag = temp_row("SUBJECTF_ID").ToString
                                temp_tn.ToolTipText = temp_row("SUBJECTF_REMARK").ToString
                                ' Pre-checked when the subject already points at budget subject
                                ' mTemplateID through SUBJECTF_SUB_BUDGET, the same column
                                ' saveFeeToBudget rewrites.
                                If temp_row("SUBJECTF_SUB_BUDGET").ToString = mTemplateID Then
                                    temp_tn.ForeColor = Color.Red
                                    temp_tn.Checked = True
                                    mCount += 1
                                End If
                            Next
                        End If
                    Catch ex As Exception
                        ShowStandardError(ex, "获取预算科目对应费用科目出错！")
                    End Try
                Case "ASS_DATA"
                    Try
                        If ds.Tables("TKD_ITEM_TYPE").Rows.Count > 0 Then
                            Dim temp_row As DataRow
                            For Each temp_row In ds.Tables("TKD_ITEM_TYPE").Rows
                                Dim temp_tn As TreeNode = Me.TreeView.Nodes.Add("", temp_row("KD_ITEMT_NAME").ToString, 1, 0)
                                temp_tn.Tag = temp_row("KD_ITEMT_CODE").ToString
                                If ds.Tables("TKDITEM_SUBACC").Select("KSA_KDITEM='" & temp_row("KD_ITEMT_CODE").ToString & "'").Length > 0 Then
                                    temp_tn.ForeColor = Color.Red
                                    temp_tn.Checked = True
                                    mCount += 1
                                End If
                            Next
                        End If
                    Catch ex As Exception
                        ShowStandardError(ex, "获取辅助核算出错！")
                    End Try
                Case Else
                    ' Any other mType, including BILLC_SUBJECT_FEE and BILLC_BUDGET_FEE, uses the
                    ' generic builder. That builder requires a TTEMPLATE_FEE table in the DataSet.
                    Me.getTreeView("", Nothing, FieldParent, FieldName, FieldID, FieldCode, ds, Me.TreeView)
            End Select
            ' Keeps the DataSet on the control after building.
            TreeView.Tag = ds
        End If
        TreeView.ExpandAll()

        ' Shows how many nodes came pre-checked from stored data.
        ToolStripStatusLabel1.Text = "当前已选：" + mCount.ToString
        If PictureBox2.Visible = True Then
            PictureBox2.Visible = False
        End If

    End Sub
    ''' <summary>
    ''' Walks from the row whose sID equals sValue up the sParent links in ds.Tables(iTable),
    ''' prepending "name_" for each row that still has a parent, so the root's own name is never
    ''' added. For root A, child B and leaf C: C gives "C_", B gives "B_C_", and A, whose parent is
    ''' empty, ends the loop. Any failure returns whatever has been built so far.
    ''' </summary>
    Private Function getAllTreePath(ByVal ds As DataSet, ByVal iTable As Integer, ByVal sID As String, ByVal sValue As String, ByVal sName As String, ByVal sParent As String) As String
        getAllTreePath = ""
        Dim sParentValue As String = sValue
        Try
            Do While sParentValue <> ""
                ' Select(...)(0) throws when no row has that id. The empty catch then ends the
                ' walk with the partial path.
                Dim temp_row As DataRow = ds.Tables(iTable).Select(sID & "='" & sParentValue & "'")(0)
                sParentValue = temp_row(sParent).ToString
                If sParentValue <> "" Then
                    getAllTreePath = temp_row(sName).ToString & "_" & getAllTreePath
                End If
            Loop
        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' Returns UIN_NAME of the TUI_NEW row whose UIN_ID equals sField. If there is no such row, or
    ''' TUI_NEW is missing, it returns "".
    ''' </summary>
    Private Function getReportUp(ByVal ds As DataSet, ByVal sField As String) As String
        getReportUp = ""
        Try
            If ds.Tables("TUI_NEW").Rows.Count > 0 Then
                getReportUp = ds.Tables("TUI_NEW").Select("UIN_ID='" & sField & "'")(0).Item("UIN_NAME").ToString
            End If
        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' Generic recursive builder. It takes the rows of ds.Tables(0) whose parent column equals
    ''' ParentID, adds them under pNode (or at the top level when pNode is Nothing), pre-checks
    ''' those linked to mTemplateID in TTEMPLATE_FEE, then recurses with each row's id. Each node
    ''' has key and Tag equal to the id and the text "name(code)".
    ''' </summary>
    Public Sub getTreeView(ByVal ParentID As String, ByVal pNode As TreeNode, ByVal FieldParent As String, _
        ByVal FieldName As String, ByVal FieldID As String, ByVal FieldCode As String, _
        ByVal ds As DataSet, ByVal ctlTree As TreeView, Optional ByVal tag As String = "", _
        Optional ByVal orderField As String = "", Optional ByVal desc As String = "", Optional ByVal query As String = "")
        If ds.Tables(0).Rows.Count > 0 Then
            With ds.Tables(0)
                ' query is appended directly to the filter, so it must start with its own " and
                ' ...". An empty orderField and desc trim to "", which leaves Select's order
                ' unspecified.
                Dim rows() As DataRow = .Select(FieldParent & " = '" & ParentID & "'" & query, (orderField & " " & desc).Trim)
                For i = 0 To rows.Length - 1
                    With rows(i)
                        If pNode Is Nothing Then
                            Dim temp_tn As TreeNode = ctlTree.Nodes.Add(.Item(FieldID).ToString, .Item(FieldName).ToString & "(" & .Item(FieldCode).ToString & ")", 1, 0)
                            temp_tn.Tag = .Item(FieldID).ToString
                            ' The check is made before the recursion adds any children, so the
                            ' AfterCheck cascade finds no descendants. Children get their own
                            ' check from the data.
                            If ds.Tables("TTEMPLATE_FEE").Select("TEMPLATE_FEE_TEMPLATE='" & mTemplateID & "'" & _
                                " and TEMPLATE_FEE_FEE='" & .Item(FieldID).ToString & "'").Length > 0 Then
                                temp_tn.ForeColor = Color.Red
                                temp_tn.Checked = True
                                mCount += 1
                            End If
                            ' Depth-first: a row's whole subtree is built before its next sibling.
                            ' orderField and desc are not passed on, so child levels are selected
                            ' without a sort.
                            getTreeView(.Item(FieldID).ToString, temp_tn, FieldParent, FieldName, FieldID, FieldCode, ds, ctlTree, tag, , , query)
                        Else
                            Dim temp_tn As TreeNode = pNode.Nodes.Add(.Item(FieldID).ToString, .Item(FieldName).ToString & "(" & .Item(FieldCode).ToString & ")", 1, 0)
                            temp_tn.Tag = .Item(FieldID).ToString
                            If ds.Tables("TTEMPLATE_FEE").Select("TEMPLATE_FEE_TEMPLATE='" & mTemplateID & "'" & _
                                " and TEMPLATE_FEE_FEE='" & .Item(FieldID).ToString & "'").Length > 0 Then
                                temp_tn.ForeColor = Color.Red
                                temp_tn.Checked = True
                                mCount += 1
                            End If
                            getTreeView(.Item(FieldID).ToString, temp_tn, FieldParent, FieldName, FieldID, FieldCode, ds, ctlTree, tag, , , query)
                        End If
                    End With
                Next
            End With
        End If
    End Sub
    ''' <summary>
    ''' Same recursion as getTreeView over TSUBJECT_FEE, with pre-checking against the role's S_FEE
    ''' rows in TROLE_OBJ instead of TTEMPLATE_FEE.
    ''' </summary>
    Public Sub getTreeViewSFEEObject(ByVal ParentID As String, ByVal pNode As TreeNode, ByVal FieldParent As String, _
         ByVal FieldName As String, ByVal FieldID As String, ByVal FieldCode As String, _
         ByVal ds As DataSet, ByVal ctlTree As TreeView, Optional ByVal tag As String = "", _
         Optional ByVal orderField As String = "", Optional ByVal desc As String = "", Optional ByVal query As String = "")
        If ds.Tables("TSUBJECT_FEE").Rows.Count > 0 Then
            With ds.Tables("TSUBJECT_FEE")
                Dim rows() As DataRow = .Select(FieldParent & " = '" & ParentID & "'" & query, (orderField & " " & desc).Trim)
                For i = 0 To rows.Length - 1
                    With rows(i)
                        If pNode Is Nothing Then
                            Dim temp_tn As TreeNode = ctlTree.Nodes.Add(.Item(FieldID).ToString, .Item(FieldName).ToString & "(" & .Item(FieldCode).ToString & ")", 1, 0)
                            temp_tn.Tag = .Item(FieldID).ToString
                            If ds.Tables("TROLE_OBJ").Select("ROLEO_OBJECT_CATALOG='S_FEE' and " & _
                              "  ROLEO_OBJECT='" & .Item(FieldID).ToString & "'").Length > 0 Then
                                temp_tn.ForeColor = Color.Red
                                temp_tn.Checked = True
                                mCount += 1
                            End If
                            getTreeViewSFEEObject(.Item(FieldID).ToString, temp_tn, FieldParent, FieldName, FieldID, FieldCode, ds, ctlTree, tag, , , query)
                        Else
                            Dim temp_tn As TreeNode = pNode.Nodes.Add(.Item(FieldID).ToString, .Item(FieldName).ToString & "(" & .Item(FieldCode).ToString & ")", 1, 0)
                            temp_tn.Tag = .Item(FieldID).ToString
                            If ds.Tables("TROLE_OBJ").Select("ROLEO_OBJECT_CATALOG='S_FEE' and " & _
                              "  ROLEO_OBJECT='" & .Item(FieldID).ToString & "'").Length > 0 Then
                                temp_tn.ForeColor = Color.Red
                                temp_tn.Checked = True
                                mCount += 1
                            End If
                            getTreeViewSFEEObject(.Item(FieldID).ToString, temp_tn, FieldParent, FieldName, FieldID, FieldCode, ds, ctlTree, tag, , , query)
                        End If
                    End With
                Next
            End With
        End If
    End Sub
    ''' <summary>
    ''' Same recursion over TDEPARTMENT, with pre-checking against the role's DEPT rows in
    ''' TROLE_OBJ.
    ''' </summary>
    Public Sub getTreeViewDeptObject(ByVal ParentID As String, ByVal pNode As TreeNode, ByVal FieldParent As String, _
        ByVal FieldName As String, ByVal FieldID As String, ByVal FieldCode As String, _
        ByVal ds As DataSet, ByVal ctlTree As TreeView, Optional ByVal tag As String = "", _
        Optional ByVal orderField As String = "", Optional ByVal desc As String = "", Optional ByVal query As String = "")
        If ds.Tables("TDEPARTMENT").Rows.Count > 0 Then
            With ds.Tables("TDEPARTMENT")
                Dim rows() As DataRow = .Select(FieldParent & " = '" & ParentID & "'" & query, (orderField & " " & desc).Trim)
                For i = 0 To rows.Length - 1
                    With rows(i)
                        If pNode Is Nothing Then
                            Dim temp_tn As TreeNode = ctlTree.Nodes.Add(.Item(FieldID).ToString, .Item(FieldName).ToString & "(" & .Item(FieldCode).ToString & ")", 1, 0)
                            temp_tn.Tag = .Item(FieldID).ToString
                            If ds.Tables("TROLE_OBJ").Select("ROLEO_OBJECT_CATALOG='DEPT' and " & _
                              "  ROLEO_OBJECT='" & .Item(FieldID).ToString & "'").Length > 0 Then
                                temp_tn.ForeColor = Color.Red
                                temp_tn.Checked = True
                                mCount += 1
                            End If
                            getTreeViewDeptObject(.Item(FieldID).ToString, temp_tn, FieldParent, FieldName, FieldID, FieldCode, ds, ctlTree, tag, , , query)
                        Else
                            Dim temp_tn As TreeNode = pNode.Nodes.Add(.Item(FieldID).ToString, .Item(FieldName).ToString & "(" & .Item(FieldCode).ToString & ")", 1, 0)
                            temp_tn.Tag = .Item(FieldID).ToString
                            If ds.Tables("TROLE_OBJ").Select("ROLEO_OBJECT_CATALOG='DEPT' and " & _
                              "  ROLEO_OBJECT='" & .Item(FieldID).ToString & "'").Length > 0 Then
                                temp_tn.ForeColor = Color.Red
                                temp_tn.Checked = True
                                mCount += 1
                            End If
                            getTreeViewDeptObject(.Item(FieldID).ToString, temp_tn, FieldParent, FieldName, FieldID, FieldCode, ds, ctlTree, tag, , , query)
                        End If
                    End With
                Next
            End With
        End If
    End Sub
    ''' <summary>
    ''' Same recursion over TPROJECT, with pre-checking against the role's PROJ rows in TROLE_OBJ.
    ''' </summary>
    Public Sub getTreeViewProjObject(ByVal ParentID As String, ByVal pNode As TreeNode, ByVal FieldParent As String, _
        ByVal FieldName As String, ByVal FieldID As String, ByVal FieldCode As String, _
        ByVal ds As DataSet, ByVal ctlTree As TreeView, Optional ByVal tag As String = "", _
        Optional ByVal orderField As String = "", Optional ByVal desc As String = "", Optional ByVal query As String = "")
        If ds.Tables("TPROJECT").Rows.Count > 0 Then
            With ds.Tables("TPROJECT")
                Dim rows() As DataRow = .Select(FieldParent & " = '" & ParentID & "'" & query, (orderField & " " & desc).Trim)
                For i = 0 To rows.Length - 1
                    With rows(i)
                        If pNode Is Nothing Then
                            Dim temp_tn As TreeNode = ctlTree.Nodes.Add(.Item(FieldID).ToString, .Item(FieldName).ToString & "(" & .Item(FieldCode).ToString & ")", 1, 0)
                            temp_tn.Tag = .Item(FieldID).ToString
                            If ds.Tables("TROLE_OBJ").Select("ROLEO_OBJECT_CATALOG='PROJ' and " & _
                              "  ROLEO_OBJECT='" & .Item(FieldID).ToString & "'").Length > 0 Then
                                temp_tn.ForeColor = Color.Red
                                temp_tn.Checked = True
                                mCount += 1
                            End If
                            getTreeViewProjObject(.Item(FieldID).ToString, temp_tn, FieldParent, FieldName, FieldID, FieldCode, ds, ctlTree, tag, , , query)
                        Else
                            Dim temp_tn As TreeNode = pNode.Nodes.Add(.Item(FieldID).ToString, .Item(FieldName).ToString & "(" & .Item(FieldCode).ToString & ")", 1, 0)
                            temp_tn.Tag = .Item(FieldID).ToString
                            If ds.Tables("TROLE_OBJ").Select("ROLEO_OBJECT_CATALOG='PROJ' and " & _
                              "  ROLEO_OBJECT='" & .Item(FieldID).ToString & "'").Length > 0 Then
                                temp_tn.ForeColor = Color.Red
                                temp_tn.Checked = True
                                mCount += 1
                            End If
                            getTreeViewProjObject(.Item(FieldID).ToString, temp_tn, FieldParent, FieldName, FieldID, FieldCode, ds, ctlTree, tag, , , query)
                        End If
                    End With
                Next
            End With
        End If
    End Sub
    ''' <summary>
    ''' Same recursion over THEADSHIP with no pre-checking: getValueTree loads no stored selection
    ''' for these types, so every node starts unchecked and mCount stays 0.
    ''' </summary>
    Public Sub getTreeViewUserHeadships_task(ByVal ParentID As String, ByVal pNode As TreeNode, ByVal FieldParent As String, _
       ByVal FieldName As String, ByVal FieldID As String, ByVal FieldCode As String, _
       ByVal ds As DataSet, ByVal ctlTree As TreeView, Optional ByVal tag As String = "", _
       Optional ByVal orderField As String = "", Optional ByVal desc As String = "", Optional ByVal query As String = "")
        If ds.Tables("THEADSHIP").Rows.Count > 0 Then
            With ds.Tables("THEADSHIP")
                Dim rows() As DataRow = .Select(FieldParent & " = '" & ParentID & "'" & query, (orderField & " " & desc).Trim)
                For i = 0 To rows.Length - 1
                    With rows(i)
                        If pNode Is Nothing Then
                            Dim temp_tn As TreeNode = ctlTree.Nodes.Add(.Item(FieldID).ToString, .Item(FieldName).ToString & "(" & .Item(FieldCode).ToString & ")", 1, 0)
                            temp_tn.Tag = .Item(FieldID).ToString
                            getTreeViewUserHeadships_task(.Item(FieldID).ToString, temp_tn, FieldParent, FieldName, FieldID, FieldCode, ds, ctlTree, tag, , , query)
                        Else
                            Dim temp_tn As TreeNode = pNode.Nodes.Add(.Item(FieldID).ToString, .Item(FieldName).ToString & "(" & .Item(FieldCode).ToString & ")", 1, 0)
                            temp_tn.Tag = .Item(FieldID).ToString
                            getTreeViewUserHeadships_task(.Item(FieldID).ToString, temp_tn, FieldParent, FieldName, FieldID, FieldCode, ds, ctlTree, tag, , , query)
                        End If
                    End With
                Next
            End With
        End If
    End Sub
    ''' <summary>
    ''' Same recursion over THEADSHIP, pre-checking the headships the user already holds in
    ''' TUSER_HEADSHIP.
    ''' </summary>
    Public Sub getTreeViewUserHeadships(ByVal ParentID As String, ByVal pNode As TreeNode, ByVal FieldParent As String, _
       ByVal FieldName As String, ByVal FieldID As String, ByVal FieldCode As String, _
       ByVal ds As DataSet, ByVal ctlTree As TreeView, Optional ByVal tag As String = "", _
       Optional ByVal orderField As String = "", Optional ByVal desc As String = "", Optional ByVal query As String = "")
        If ds.Tables("THEADSHIP").Rows.Count > 0 Then
            With ds.Tables("THEADSHIP")
                Dim rows() As DataRow = .Select(FieldParent & " = '" & ParentID & "'" & query, (orderField & " " & desc).Trim)
                For i = 0 To rows.Length - 1
                    With rows(i)
                        If pNode Is Nothing Then
                            Dim temp_tn As TreeNode = ctlTree.Nodes.Add(.Item(FieldID).ToString, .Item(FieldName).ToString & "(" & .Item(FieldCode).ToString & ")", 1, 0)
                            temp_tn.Tag = .Item(FieldID).ToString
                            If ds.Tables("TUSER_HEADSHIP").Select("USERH_HEADSHIP='" & .Item(FieldID).ToString & "'").Length > 0 Then
                                temp_tn.ForeColor = Color.Red
                                temp_tn.Checked = True
                                mCount += 1
                            End If
                            getTreeViewUserHeadships(.Item(FieldID).ToString, temp_tn, FieldParent, FieldName, FieldID, FieldCode, ds, ctlTree, tag, , , query)
                        Else
                            Dim temp_tn As TreeNode = pNode.Nodes.Add(.Item(FieldID).ToString, .Item(FieldName).ToString & "(" & .Item(FieldCode).ToString & ")", 1, 0)
                            temp_tn.Tag = .Item(FieldID).ToString
                            If ds.Tables("TUSER_HEADSHIP").Select("USERH_HEADSHIP='" & .Item(FieldID).ToString & "'").Length > 0 Then
                                temp_tn.ForeColor = Color.Red
                                temp_tn.Checked = True
                                mCount += 1
                            End If
                            getTreeViewUserHeadships(.Item(FieldID).ToString, temp_tn, FieldParent, FieldName, FieldID, FieldCode, ds, ctlTree, tag, , , query)
                        End If
                    End With
                Next
            End With
        End If
    End Sub


    '树上选择节点
    Private Sub TreeView_AfterCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView.AfterCheck
        ' Red marks a checked node and black an unchecked one. This applies to data-driven checks,
        ' cascades and user clicks alike.
        If e.Node.Checked Then
            e.Node.ForeColor = Color.Red
        Else
            e.Node.ForeColor = Color.Black
        End If

        If mChoose Then
            ' With mChoose on, the new state is pushed to all descendants. Each of those
            ' assignments raises this handler again. With mChoose off, only the clicked node
            ' changes.
            SetSubtreeChecked(e.Node.Nodes, e.Node.Checked)
        End If
    End Sub

    ''' <summary>
    ''' After a Yes confirmation, saves the checked nodes in the way mType requires, sets booOK and
    ''' closes. Answering No leaves the form open and unchanged.
    ''' </summary>
    Private Sub TBCheck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TBCheck.Click
        Try
            If MessageBox.Show(Me, "您是否确定所选的数据吗?", "系统提示", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
                Select Case mType
                    Case "UI_MODEL"
                        saveUI_Model()
                    Case "TemplateField"
                        saveFieldRoles()
                    Case "DEPARTMENT_OBJECT"
                        saveObject("DEPT")
                    Case "SUBJECT_FEE_OBJECT"
                        saveObject("S_FEE")
                    Case "TPROJECT_OBJECT"
                        saveObject("PROJ")
                    Case "THS_SYSTEM_OBJECT"
                        saveObject("HSS")
                    Case "TTEMPLATE_OBJECT"
                        saveObject("TEMPLATE")
                    Case "EXDATA_OBJECT"
                        saveObject("EXDATA")
                    Case "REPORT_OBJECT"
                        saveObject("REPORT")
                    Case "USER_ROLES"
                        saveUserRoles()
                    Case "FORM_ROLES"
                        saveFORM_ROLES("TEMPLATE")
                    Case "USER_HEADSHIPS"
                        saveUserHeadships()
                    Case "USER_HEADSHIPS_TASK", "FREET_HEADSHIP"
                        ' These types write nothing. The traversal only fills mChooseNode (and
                        ' mChooseNodeName) for the caller to read once the form closes.
                        mChooseNode = ""
                        getTraverseNode(TreeView.Nodes, True)
                    Case "UI_ROLES"
                        saveUIRoles()
                    Case "BILLC_SUBJECT_FEE_BUDGET"
                        saveFeeToBudget()
                    Case "ASS_DATA"
                        saveASS_DATA()
                    Case "BILLC_SUBJECT_FEE", "BILLC_BUDGET_FEE"
                        ' DelData is called for TTEMPLATE_FEE rows of template mTemplateID before
                        ' the checked fee ids are gathered, so unchecked fees no longer appear
                        ' among the rows added below.
                        DelData(sysParams, "TTEMPLATE_FEE", "TEMPLATE_FEE_TEMPLATE", mTemplateID, False, "", Nothing)

                        mChooseNode = ""
                        getTraverseNode(TreeView.Nodes, True)
                        If mChooseNode <> "" Then

                            Dim sSelName As String
                            Dim m As Integer
                            Dim strArrayN() As String
                            Dim mText2(,) As String
                            m = 0
                            ' The row count comes from the split length, which includes the empty
                            ' piece after the trailing "▓". For "F1▓F2▓", Split gives 3 pieces,
                            ' the array gets rows 0 to 3, and only rows 0 and 1 are filled.
                            ReDim Preserve mText2(mChooseNode.Split("▓").Length, 1)
                            strArrayN = mChooseNode.Split("▓")
                            For Each sSelName In strArrayN
                                If sSelName <> "" Then
                                    mText2(m, 0) = "TEMPLATE_FEE_FEE〓" & sSelName
                                    mText2(m, 1) = "TEMPLATE_FEE_TEMPLATE〓" & mTemplateID
                                    m = m + 1
                                End If
                            Next
                            ' Unlike the AddNewReDim callers, this array holds one record per row,
                            ' as "column〓value" strings in two columns.
                            AddNew(sysParams, "TTEMPLATE_FEE", "", mText2, True, G_WS)
                        End If
                End Select
                ' Reached only when no exception escaped the save dispatch.
                booOK = True

                Me.Close()
            End If
        Catch ex As Exception
            ' When an exception lands here, booOK stays False and the form stays open.
            ShowStandardError(ex, "TBCheck_Click")
        End Try
    End Sub

    ''' <summary>
    ''' The whole module selection is stored as one string in ROLE_MODEL for role mValue, so no
    ''' delete step is needed. With nothing checked, an empty string is written.
    ''' </summary>
    Private Sub saveUI_Model()
        Try
            mChooseNode = ""
            getTraverseNode(TreeView.Nodes, True)
            Dim sSql As String = "update TROLE set ROLE_MODEL='" & SqlValue(mChooseNode) & "' where ROLE_ID='" & SqlValue(mValue) & "'"
            getDataSet(sysParams, sSql, G_WS)
        Catch ex As Exception
            ShowStandardError(ex, "saveUI_Model")
        End Try
    End Sub

    ''' <summary>
    ''' Detaches all fee subjects from budget subject mTemplateID, then attaches each checked one
    ''' with its own UPDATE. Without the first UPDATE, subjects unticked in the tree would keep the
    ''' link.
    ''' </summary>
    Private Sub saveFeeToBudget()
        Try
            mChooseNode = ""
            getTraverseNode(TreeView.Nodes, True)
            Dim sSel As String
            Dim sSQL As String = "update TSUBJECT_FEE set SUBJECTF_SUB_BUDGET='' where SUBJECTF_SUB_BUDGET='" & SqlValue(mTemplateID) & "'"
            getDataSet(sysParams, sSQL, G_WS)
            If mChooseNode <> "" Then
                Dim nInt As Integer = 0
                For Each sSel In mChooseNode.Split("▓")
                    If sSel <> "" Then
                        sSQL = "update TSUBJECT_FEE set SUBJECTF_SUB_BUDGET='" & SqlValue(mTemplateID) & "' where SUBJECTF_ID='" & SqlValue(sSel) & "'"
                        getDataSet(sysParams, sSQL, G_WS)
                        nInt = nInt + 1
                    End If
                Next
            End If
        Catch ex As Exception
            ShowStandardError(ex, "saveFeeToBudget")
        End Try
    End Sub

    ''' <summary>
    ''' Replaces role mValue's links of catalog sType in TROLE_OBJ: it deletes them all, then
    ''' inserts one row per checked tag. With nothing checked, the role is left with no links of
    ''' that catalog.
    ''' </summary>
    Private Sub saveObject(ByVal sType As String)
        Try
            Dim sSQL As String = "delete FROM TROLE_OBJ where ROLEO_ROLE='" & SqlValue(mValue) & "' and ROLEO_OBJECT_CATALOG='" & SqlValue(sType) & "'"
            getDataSet(sysParams, sSQL, Nothing)

            mChooseNode = ""
            getTraverseNode(TreeView.Nodes, True)
            If mChooseNode <> "" Then
                Dim sSel As String
                Dim mText2(,) As String
                Dim nInt As Integer = 0

                For Each sSel In mChooseNode.Split("▓")
                    If sSel <> "" Then
                        ' ReDim Preserve can resize only the last dimension, so fields run along
                        ' the first index and records along the second. Two checked ids give
                        ' mText2(3, 1): four "column〓value" fields for each of two records.
                        ReDim Preserve mText2(3, nInt)
                        mText2(0, nInt) = "ROLEO_ROLE〓" & mValue
                        mText2(1, nInt) = "ROLEO_SITE〓" & sysParams(0)
                        mText2(2, nInt) = "ROLEO_OBJECT〓" & sSel
                        mText2(3, nInt) = "ROLEO_OBJECT_CATALOG〓" & sType
                        nInt = nInt + 1
                    End If
                Next
                ' The site column is filled from sysParams(0) for every inserted row.
                AddNewReDim(sysParams, "TROLE_OBJ", "", mText2, True, G_WS)
            End If
        Catch ex As Exception
            ShowStandardError(ex, "saveObject")
        End Try
    End Sub
    ''' <summary>
    ''' Mirror of saveObject with the roles varying: template mValue loses all its TEMPLATE links,
    ''' and then one row is inserted per checked role id.
    ''' </summary>
    Private Sub saveFORM_ROLES(ByVal sType As String)
        Try
            Dim sSQL As String = "delete FROM TROLE_OBJ where ROLEO_OBJECT='" & SqlValue(mValue) & "' and ROLEO_OBJECT_CATALOG='" & SqlValue(sType) & "'"
            getDataSet(sysParams, sSQL, Nothing)

            mChooseNode = ""
            getTraverseNode(TreeView.Nodes, True)
            If mChooseNode <> "" Then
                Dim sSel As String
                Dim mText2(,) As String
                Dim nInt As Integer = 0

                For Each sSel In mChooseNode.Split("▓")
                    If sSel <> "" Then
                        ReDim Preserve mText2(3, nInt)
                        mText2(0, nInt) = "ROLEO_ROLE〓" & sSel
                        mText2(1, nInt) = "ROLEO_SITE〓" & sysParams(0)
                        mText2(2, nInt) = "ROLEO_OBJECT〓" & mValue
                        mText2(3, nInt) = "ROLEO_OBJECT_CATALOG〓" & sType
                        nInt = nInt + 1
                    End If
                Next
                AddNewReDim(sysParams, "TROLE_OBJ", "", mText2, True, G_WS)
            End If
        Catch ex As Exception
            ShowStandardError(ex, "saveObject")
        End Try
    End Sub
    ''' <summary>
    ''' Rewrites the field rights of role mValue on template mTemplateID: it deletes them, then
    ''' inserts one TROLE_FIELD row per checked field tag.
    ''' </summary>
    Private Sub saveFieldRoles()
        Try
            Dim sSQL As String = "delete FROM TROLE_FIELD  where ROLEF_ROLE='" & SqlValue(mValue) & "' and ROLEF_TEMPLATE='" & SqlValue(mTemplateID) & "'"
            getDataSet(sysParams, sSQL, Nothing)


            mChooseNode = ""
            getTraverseNode(TreeView.Nodes, True)
            If mChooseNode <> "" Then
                Dim sSel As String
                Dim mText2(,) As String
                Dim nInt As Integer = 0

                For Each sSel In mChooseNode.Split("▓")
                    If sSel <> "" Then
                        ReDim Preserve mText2(3, nInt)
                        mText2(0, nInt) = "ROLEF_ROLE〓" & mValue
                        mText2(1, nInt) = "ROLEF_FIELD〓" & sSel
                        mText2(2, nInt) = "ROLEF_TEMPLATE〓" & mTemplateID
                        mText2(3, nInt) = "ROLEU_SITE〓" & sysParams(0)
                        nInt = nInt + 1
                    End If
                Next

                AddNewReDim(sysParams, "TROLE_FIELD", "", mText2, True, Nothing)
            End If
        Catch ex As Exception
            ShowStandardError(ex, "saveUserRoles")
        End Try
    End Sub
    ''' <summary>
    ''' Rewrites the roles of user mValue: it deletes all of the user's TROLE_USER rows, then
    ''' inserts one per checked role.
    ''' </summary>
    Private Sub saveUserRoles()
        Try
            Dim sSQL As String = "delete FROM TROLE_USER  where ROLEU_USER='" & SqlValue(mValue) & "'"
            getDataSet(sysParams, sSQL, Nothing)


            mChooseNode = ""
            getTraverseNode(TreeView.Nodes, True)
            If mChooseNode <> "" Then
                Dim sSel As String
                Dim mText2(,) As String
                Dim nInt As Integer = 0

                For Each sSel In mChooseNode.Split("▓")
                    If sSel <> "" Then
                        ReDim Preserve mText2(2, nInt)
                        mText2(0, nInt) = "ROLEU_USER〓" & mValue
                        mText2(1, nInt) = "ROLEU_SITE〓" & sysParams(0)
                        mText2(2, nInt) = "ROLEU_ROLE〓" & sSel
                        nInt = nInt + 1
                    End If
                Next
                AddNewReDim(sysParams, "TROLE_USER", "", mText2, True, Nothing)
            End If
        Catch ex As Exception
            ShowStandardError(ex, "saveUserRoles")
        End Try
    End Sub
    ''' <summary>
    ''' Rewrites the item-type links of subaccount mTemplateID in TKDITEM_SUBACC, using two fields
    ''' per record.
    ''' </summary>
    Private Sub saveASS_DATA()
        Try
            Dim sSQL As String = "delete FROM TKDITEM_SUBACC  where KSA_SUBACC='" & SqlValue(mTemplateID) & "'"
            getDataSet(sysParams, sSQL, Nothing)


            mChooseNode = ""
            getTraverseNode(TreeView.Nodes, True)
            If mChooseNode <> "" Then
                Dim sSel As String
                Dim mText2(,) As String
                Dim nInt As Integer = 0

                For Each sSel In mChooseNode.Split("▓")
                    If sSel <> "" Then
                        ReDim Preserve mText2(1, nInt)
                        mText2(0, nInt) = "KSA_KDITEM〓" & sSel
                        mText2(1, nInt) = "KSA_SUBACC〓" & mTemplateID
                        nInt = nInt + 1
                    End If
                Next
                AddNewReDim(sysParams, "TKDITEM_SUBACC", "", mText2, True, Nothing)
            End If
        Catch ex As Exception
            ShowStandardError(ex, "saveUserRoles")
        End Try
    End Sub
    ''' <summary>
    ''' Rewrites the headships of user mValue in TUSER_HEADSHIP: delete first, then one row per
    ''' checked headship.
    ''' </summary>
    Private Sub saveUserHeadships()
        Try
            Dim sSQL As String = "delete FROM TUSER_HEADSHIP  where USERH_USER='" & SqlValue(mValue) & "'"
            getDataSet(sysParams, sSQL, G_WS)

            mChooseNode = ""
            getTraverseNode(TreeView.Nodes, True)
            If mChooseNode <> "" Then
                Dim sSel As String
                Dim mText2(,) As String
                Dim nInt As Integer = 0

                For Each sSel In mChooseNode.Split("▓")
                    If sSel <> "" Then
                        ReDim Preserve mText2(2, nInt)
                        mText2(0, nInt) = "USERH_USER〓" & mValue
                        mText2(1, nInt) = "USERH_SITE〓" & sysParams(0)
                        mText2(2, nInt) = "USERH_HEADSHIP〓" & sSel
                        nInt = nInt + 1
                    End If
                Next
                AddNewReDim(sysParams, "TUSER_HEADSHIP", "", mText2, True, G_WS)
            End If
        Catch ex As Exception
            ShowStandardError(ex, "saveUserRoles")
        End Try
    End Sub
    ''' <summary>
    ''' Stores the checked role ids as a single "▓"-wrapped string in UI_RIGHT of the TUI row
    ''' identified by the MID|SID pair in mValue. This is the format get_Tree's UI_ROLES case
    ''' searches.
    ''' </summary>
    Private Sub saveUIRoles()
        Try
            mChooseNode = ""
            getTraverseNode(TreeView.Nodes, True)
            Dim sSQL As String = ""
            If mChooseNode <> "" Then
                Dim sSel As String
                Dim nInt As Integer = 0
                For Each sSel In mChooseNode.Split("▓")
                    If sSel <> "" Then
                        ' Each role id is wrapped in "▓" on both sides, so roles R1 and R2 give
                        ' "▓R1▓▓R2▓". get_Tree finds roles in UI_RIGHT with a LIKE '%▓id▓%' match.
                        sSQL = sSQL & "▓" & sSel & "▓"
                        nInt = nInt + 1
                    End If
                Next
                ' mValue must contain "|". Otherwise Split(...)(1) throws, and the handler reports
                ' it without updating anything.
                sSQL = "update     TUI set UI_RIGHT='" & SqlValue(sSQL) & "' where UI_MID='" & SqlValue(mValue.Split("|")(0)) & "' and  UI_SID='" & SqlValue(mValue.Split("|")(1)) & "'"
                getDataSet(sysParams, sSQL, G_WS)
            Else
                ' With nothing checked, sSQL is still "", so UI_RIGHT is cleared and no role
                ' matches this entry any more.
                sSQL = "update     TUI set UI_RIGHT='" & SqlValue(sSQL) & "' where UI_MID='" & SqlValue(mValue.Split("|")(0)) & "' and  UI_SID='" & SqlValue(mValue.Split("|")(1)) & "'"
                getDataSet(sysParams, sSQL, G_WS)
            End If
        Catch ex As Exception
            ShowStandardError(ex, "saveUIRoles")
        End Try
    End Sub
    '遍历选择节点
    Private Sub getTraverseNode(ByVal nodelist As TreeNodeCollection, ByVal bChecked As Boolean)
        ' Pre-order depth-first walk over the whole tree. Every node whose Checked equals bChecked
        ' adds its Tag and Text, each followed by "▓", whatever its parent's state. The trailing
        ' "▓" leaves an empty last piece after Split, which is why every caller skips "".
        For Each tnode As TreeNode In nodelist
            If tnode.Checked = bChecked Then
                mChooseNode = mChooseNode + tnode.Tag.ToString & "▓"
                mChooseNodeName = mChooseNodeName + tnode.Text & "▓"
            End If
            getTraverseNode(tnode.Nodes, bChecked)
        Next
    End Sub
    Private Sub HssToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HssToolStripMenuItem.Click
        ' The menu items switch the catalog while mValue stays the same, so one form can edit
        ' several kinds of object for the same role. getValueTree starts a new search with the new
        ' type.
        mType = "THS_SYSTEM_OBJECT"
        getValueTree()
    End Sub

    Private Sub DeptToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeptToolStripMenuItem.Click
        mType = "DEPARTMENT_OBJECT"
        getValueTree()
    End Sub

    Private Sub ProjToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProjToolStripMenuItem.Click
        mType = "TPROJECT_OBJECT"
        getValueTree()
    End Sub

    Private Sub TempToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TempToolStripMenuItem.Click
        mType = "TTEMPLATE_OBJECT"
        getValueTree()
    End Sub

    Private Sub ToolStripDropDownButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripDropDownButton1.Click

    End Sub

    Private Sub ToolStripDropDownButton1_DropDownItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolStripDropDownButton1.DropDownItemClicked
        ' Copies the chosen item's text onto the drop-down button so it shows the current choice.
        ToolStripDropDownButton1.Text = e.ClickedItem.Text
    End Sub

    ''' <summary>
    ''' Sets isChecked on the whole subtree. Each assignment raises AfterCheck, which cascades
    ''' again when mChoose is on; the end state is the same.
    ''' </summary>
    Protected Sub SetSubtreeChecked(ByVal tnc As TreeNodeCollection, ByVal isChecked As Boolean)
        ' Parents are set before their children, so a parent's AfterCheck cascade runs first and
        ' the recursive call then reassigns the same values.
        For Each tn As TreeNode In tnc
            tn.Checked = isChecked
            SetSubtreeChecked(tn.Nodes, isChecked)
        Next
    End Sub

    ''' <summary>
    ''' Replaces the tree with the single root node that NodeHandleNew.loadXML builds from
    ''' mXmlContent, mTemplateID, mValue and ds, then expands it. Any failure is reported and leaves
    ''' the tree as it was at that point.
    ''' </summary>
    Public Sub getXmlStruct(ByVal ds As DataSet)
        Try
            Dim oNodeHandle As New NodeHandleNew

            Me.TreeView.Nodes.Clear()

            ' Runs after Clear, so the XML tree is the only content. mCount and the status label
            ' are not changed on this path.
            Me.TreeView.Nodes.Add(oNodeHandle.loadXML(mXmlContent, mTemplateID, mValue, ds))
            oNodeHandle = Nothing
            Me.PictureBox2.Visible = False
            Me.TreeView.ExpandAll()
        Catch ex As Exception
            ShowStandardError(ex, "getXmlStruct")
        End Try
    End Sub

    Private Sub TBQuery_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TBQuery.Click
        ' An empty search box does nothing.
        If Me.ToolStripTextBox1.Text <> "" Then
            mBooSel = False
            SearchNode(Me.TreeView.Nodes, Me.ToolStripTextBox1.Text)
            mBooSel = True
        End If
    End Sub
    '查询节点
    Private Sub SearchNode(ByVal tnds As System.Windows.Forms.TreeNodeCollection, ByVal text As String)
        Try
            For Each tnd As System.Windows.Forms.TreeNode In tnds
                ' Case-insensitive substring match on the node text. Every match gets a yellow
                ' background, and the selection moves to each match in turn, so the last match in
                ' depth-first order ends up selected.
                If tnd.Text.ToLower.IndexOf(text.ToLower) > -1 Then
                    Me.TreeView.SelectedNode = tnd
                    Me.TreeView.SelectedNode.BackColor = Color.Yellow
                End If
                If tnd.Nodes.Count <> 0 Then
                    SearchNode(tnd.Nodes, text)
                End If
            Next
        Catch ex As Exception
            ShowStandardError(ex, "SearchNode")
        End Try
    End Sub

    ''' <summary>
    ''' One handler serves both menu items and flips both Checked flags on every click. They
    ''' alternate as a pair only if exactly one of them starts checked. mChoose follows the True
    ''' item.
    ''' </summary>
    Private Sub FalseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FalseToolStripMenuItem.Click, TrueToolStripMenuItem.Click
        Me.FalseToolStripMenuItem.Checked = Not Me.FalseToolStripMenuItem.Checked
        Me.TrueToolStripMenuItem.Checked = Not Me.TrueToolStripMenuItem.Checked
        mChoose = Me.TrueToolStripMenuItem.Checked
    End Sub

    ''' <summary>
    ''' Doubles every single quote so a value can sit inside a quoted SQL literal. For example,
    ''' O'Neil becomes O''Neil. Values built into the DataTable.Select filters in this form do not
    ''' pass through it.
    ''' </summary>
    Private Function SqlValue(ByVal sValue As String) As String
        Return Replace(sValue, "'", "''")
    End Function
End Class
