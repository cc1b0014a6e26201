Imports System.Data.SqlClient

''' <summary>
''' One SqlDataAdapter per table, all sharing SqlConnection1. Only dbProjectCharter can write edits
''' and deletions back; the other adapters only read and insert rows.
''' </summary>
Public Class jaltavanData
    Inherits System.ComponentModel.Component

    Public Sub New(ByVal Container As System.ComponentModel.IContainer)
        ' Runs the parameterless constructor first, so the commands exist before the container
        ' takes ownership and later disposes this component.
        MyClass.New()

        'Required for Windows.Forms Class Composition Designer support
        Container.Add(Me)
    End Sub

    'Required by the Component Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Builds every command, the connection and all thirteen adapters through InitializeComponent.
    ''' Nothing here opens the connection, so a database does not need to be reachable at
    ''' construction time.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Component Designer.
        InitializeComponent()
    End Sub

    'Component overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Child components are released only on an explicit Dispose, not on the finalizer path.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

#Region " Component Designer generated code "

    ''' <summary>
    ''' Every insert command except SqlInsertCommand8 sets UpdatedRowSource to None. The SELECT that
    ''' follows each of their INSERT statements is therefore not copied back into the inserted
    ''' DataRow, and the DataSet keeps the values the caller entered.
    ''' </summary>
    Friend WithEvents SqlSelectCommand1 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlInsertCommand1 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlSelectCommand2 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlInsertCommand2 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlSelectCommand3 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlInsertCommand3 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlSelectCommand4 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlInsertCommand4 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlSelectCommand5 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlInsertCommand5 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlSelectCommand6 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlInsertCommand6 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlSelectCommand7 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlInsertCommand7 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlSelectCommand8 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlInsertCommand8 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlUpdateCommand1 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlDeleteCommand1 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlSelectCommand9 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlInsertCommand9 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlSelectCommand10 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlInsertCommand10 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlSelectCommand11 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlInsertCommand11 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlSelectCommand12 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlInsertCommand12 As System.Data.SqlClient.SqlCommand
    ''' <summary>
    ''' The team table's cost is sent as VarChar of size 50, while the wbs table's cost is sent as
    ''' Decimal(18,0), so the two DataSet columns hold different types.
    ''' </summary>
    Friend WithEvents SqlSelectCommand13 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlInsertCommand13 As System.Data.SqlClient.SqlCommand
    ''' <summary>
    ''' Fill and Update open this connection when it is closed and close it again afterwards.
    ''' </summary>
    Friend WithEvents SqlConnection1 As System.Data.SqlClient.SqlConnection
    ''' <summary>
    ''' Each adapter maps the default source table "Table" to a DataSet table named after the
    ''' database table.
    ''' </summary>
    Friend WithEvents dbBudget As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents dbWBS As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents dbChangeRequest As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents dbCost As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents dbEVanalysis As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents dbMajordeliverables As System.Data.SqlClient.SqlDataAdapter
    ''' <summary>
    ''' minutescontent is sent as VarBinary of size 50, so this column carries bytes rather than
    ''' text.
    ''' </summary>
    Friend WithEvents dbMintues As System.Data.SqlClient.SqlDataAdapter
    ''' <summary>
    ''' Charter commands send projectcode with size 20, while the other tables' insert commands use
    ''' size 10. A code longer than 10 characters is cut to 10 when it is written through those
    ''' adapters.
    ''' </summary>
    Friend WithEvents dbProjectCharter As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents dbProposal As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents dbRisk As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents dbSOW As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents dbStakeholder As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents dbTeam As System.Data.SqlClient.SqlDataAdapter
    'NOTE: The following procedure is required by the Component Designer
    'It can be modified using the Component Designer.  Do not modify it
    'using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.SqlSelectCommand1 = New System.Data.SqlClient.SqlCommand()
        Me.SqlInsertCommand1 = New System.Data.SqlClient.SqlCommand()
        Me.SqlSelectCommand2 = New System.Data.SqlClient.SqlCommand()
        Me.SqlInsertCommand2 = New System.Data.SqlClient.SqlCommand()
        Me.SqlSelectCommand3 = New System.Data.SqlClient.SqlCommand()
        Me.SqlInsertCommand3 = New System.Data.SqlClient.SqlCommand()
        Me.SqlSelectCommand4 = New System.Data.SqlClient.SqlCommand()
        Me.SqlInsertCommand4 = New System.Data.SqlClient.SqlCommand()
        Me.SqlSelectCommand5 = New System.Data.SqlClient.SqlCommand()
        Me.SqlInsertCommand5 = New System.Data.SqlClient.SqlCommand()
        Me.SqlSelectCommand6 = New System.Data.SqlClient.SqlCommand()
        Me.SqlInsertCommand6 = New System.Data.SqlClient.SqlCommand()
        Me.SqlSelectCommand7 = New System.Data.SqlClient.SqlCommand()
        Me.SqlInsertCommand7 = New System.Data.SqlClient.SqlCommand()
        Me.SqlSelectCommand8 = New System.Data.SqlClient.SqlCommand()
        Me.SqlInsertCommand8 = New System.Data.SqlClient.SqlCommand()
        Me.SqlUpdateCommand1 = New System.Data.SqlClient.SqlCommand()
        Me.SqlDeleteCommand1 = New System.Data.SqlClient.SqlCommand()
        Me.SqlSelectCommand9 = New System.Data.SqlClient.SqlCommand()
        Me.SqlInsertCommand9 = New System.Data.SqlClient.SqlCommand()
        Me.SqlSelectCommand10 = New System.Data.SqlClient.SqlCommand()
        Me.SqlInsertCommand10 = New System.Data.SqlClient.SqlCommand()
        Me.SqlSelectCommand11 = New System.Data.SqlClient.SqlCommand()
        Me.SqlInsertCommand11 = New System.Data.SqlClient.SqlCommand()
        Me.SqlSelectCommand12 = New System.Data.SqlClient.SqlCommand()
        Me.SqlInsertCommand12 = New System.Data.SqlClient.SqlCommand()
        Me.SqlSelectCommand13 = New System.Data.SqlClient.SqlCommand()
        Me.SqlInsertCommand13 = New System.Data.SqlClient.SqlCommand()
        Me.SqlConnection1 = New System.Data.SqlClient.SqlConnection()
        Me.dbBudget = New System.Data.SqlClient.SqlDataAdapter()
        Me.dbWBS = New System.Data.SqlClient.SqlDataAdapter()
        Me.dbChangeRequest = New System.Data.SqlClient.SqlDataAdapter()
        Me.dbCost = New System.Data.SqlClient.SqlDataAdapter()
        Me.dbEVanalysis = New System.Data.SqlClient.SqlDataAdapter()
        Me.dbMajordeliverables = New System.Data.SqlClient.SqlDataAdapter()
        Me.dbMintues = New System.Data.SqlClient.SqlDataAdapter()
        Me.dbProjectCharter = New System.Data.SqlClient.SqlDataAdapter()
        Me.dbProposal = New System.Data.SqlClient.SqlDataAdapter()
        Me.dbRisk = New System.Data.SqlClient.SqlDataAdapter()
        Me.dbSOW = New System.Data.SqlClient.SqlDataAdapter()
        Me.dbStakeholder = New System.Data.SqlClient.SqlDataAdapter()
        Me.dbTeam = New System.Data.SqlClient.SqlDataAdapter()
        '
        'SqlSelectCommand1
        '
        Me.SqlSelectCommand1.CommandText = "SELECT projectcode, budgetamount, approvedby, approveddate FROM budget"
        Me.SqlSelectCommand1.Connection = Me.SqlConnection1
        '
        'SqlInsertCommand1
        '
        Me.SqlInsertCommand1.CommandText = "INSERT INTO budget(projectcode, budgetamount, approvedby, approveddate) VALUES (@" & _
        "projectcode, @budgetamount, @approvedby, @approveddate); SELECT projectcode, bud" & _
        "getamount, approvedby, approveddate FROM budget"
        Me.SqlInsertCommand1.Connection = Me.SqlConnection1
        Me.SqlInsertCommand1.UpdatedRowSource = System.Data.UpdateRowSource.None
        Me.SqlInsertCommand1.Parameters.Add(New System.Data.SqlClient.SqlParameter("@projectcode", System.Data.SqlDbType.VarChar, 10, "projectcode"))
        Me.SqlInsertCommand1.Parameters.Add(New System.Data.SqlClient.SqlParameter("@budgetamount", System.Data.SqlDbType.Decimal, 9, System.Data.ParameterDirection.Input, False, CType(18, Byte), CType(0, Byte), "budgetamount", System.Data.DataRowVersion.Current, Nothing))
        Me.SqlInsertCommand1.Parameters.Add(New System.Data.SqlClient.SqlParameter("@approvedby", System.Data.SqlDbType.VarChar, 50, "approvedby"))
        Me.SqlInsertCommand1.Parameters.Add(New System.Data.SqlClient.SqlParameter("@approveddate", System.Data.SqlDbType.DateTime, 8, "approveddate"))
        '
        'SqlSelectCommand2
        '
        Me.SqlSelectCommand2.CommandText = "SELECT projectcode, taskno, dateissued, personassigned, taskdesc, quantifiedobje" & _
        "ctive, productdesc, acceptancecritera, deliverables, assumptions, resources" & _
        "assigned, duration, cost, duedate, taskbefore, taskafter, approved, creationdate " & _
        "FROM wbs"
        Me.SqlSelectCommand2.Connection = Me.SqlConnection1
        '
        'SqlInsertCommand2
        '
        Me.SqlInsertCommand2.CommandText = "INSERT INTO wbs(projectcode, taskno, dateissued, personassigned, taskdesc, quanti" & _
        "fiedobjective, productdesc, acceptancecritera, deliverables, assumptions, resou" & _
        "rcesassigned, duration, cost, duedate, taskbefore, taskafter, approved, creation" & _
        "date) VALUES (@projectcode, @taskno, @dateissued, @personassigned, @taskdesc, @" & _
        "quantifiedobjective, @productdesc, @acceptancecritera, @deliverables, @assumptio" & _
        "ns, @resourcesassigned, @duration, @cost, @duedate, @taskbefore, @taskafter, @ap" & _
        "proved, @creationdate); SELECT projectcode, taskno, dateissued, personassigned, " & _
        "taskdesc, quantifiedobjective, productdesc, acceptancecritera, deliverables, ass" & _
        "umptions, resourcesassigned, duration, cost, duedate, taskbefore, taskafter, app" & _
        "roved, creationdate FROM wbs"
        Me.SqlInsertCommand2.Connection = Me.SqlConnection1
        Me.SqlInsertCommand2.UpdatedRowSource = System.Data.UpdateRowSource.None
        Me.SqlInsertCommand2.Parameters.Add(New System.Data.SqlClient.SqlParameter("@projectcode", System.Data.SqlDbType.VarChar, 10, "projectcode"))
        Me.SqlInsertCommand2.Parameters.Add(New System.Data.SqlClient.SqlParameter("@taskno", System.Data.SqlDbType.Int, 4, "taskno"))
        Me.SqlInsertCommand2.Parameters.Add(New System.Data.SqlClient.SqlParameter("@dateissued", System.Data.SqlDbType.DateTime, 8, "dateissued"))
        Me.SqlInsertCommand2.Parameters.Add(New System.Data.SqlClient.SqlParameter("@personassigned", System.Data.SqlDbType.VarChar, 50, "personassigned"))
        Me.SqlInsertCommand2.Parameters.Add(New System.Data.SqlClient.SqlParameter("@taskdesc", System.Data.SqlDbType.VarChar, 50, "taskdesc"))
        Me.SqlInsertCommand2.Parameters.Add(New System.Data.SqlClient.SqlParameter("@quantifiedobjective", System.Data.SqlDbType.VarChar, 50, "quantifiedobjective"))
        Me.SqlInsertCommand2.Parameters.Add(New System.Data.SqlClient.SqlParameter("@productdesc", System.Data.SqlDbType.VarChar, 50, "productdesc"))
        Me.SqlInsertCommand2.Parameters.Add(New System.Data.SqlClient.SqlParameter("@acceptancecritera", System.Data.SqlDbType.VarChar, 50, "acceptancecritera"))
        Me.SqlInsertCommand2.Parameters.Add(New System.Data.SqlClient.SqlParameter("@deliverables", System.Data.SqlDbType.VarChar, 50, "deliverables"))
        Me.SqlInsertCommand2.Parameters.Add(New System.Data.SqlClient.SqlParameter("@assumptions", System.Data.SqlDbType.VarChar, 50, "assumptions"))
        Me.SqlInsertCommand2.Parameters.Add(New System.Data.SqlClient.SqlParameter("@resourcesassigned", System.Data.SqlDbType.VarChar, 50, "resourcesassigned"))
        Me.SqlInsertCommand2.Parameters.Add(New System.Data.SqlClient.SqlParameter("@duration", System.Data.SqlDbType.Int, 4, "duration"))
        Me.SqlInsertCommand2.Parameters.Add(New System.Data.SqlClient.SqlParameter("@cost", System.Data.SqlDbType.Decimal, 9, System.Data.ParameterDirection.Input, False, CType(18, Byte), CType(0, Byte), "cost", System.Data.DataRowVersion.Current, Nothing))
        Me.SqlInsertCommand2.Parameters.Add(New System.Data.SqlClient.SqlParameter("@duedate", System.Data.SqlDbType.DateTime, 8, "duedate"))
        Me.SqlInsertCommand2.Parameters.Add(New System.Data.SqlClient.SqlParameter("@taskbefore", System.Data.SqlDbType.VarChar, 10, "taskbefore"))
        Me.SqlInsertCommand2.Parameters.Add(New System.Data.SqlClient.SqlParameter("@taskafter", System.Data.SqlDbType.VarChar, 10, "taskafter"))
        Me.SqlInsertCommand2.Parameters.Add(New System.Data.SqlClient.SqlParameter("@approved", System.Data.SqlDbType.VarChar, 50, "approved"))
        Me.SqlInsertCommand2.Parameters.Add(New System.Data.SqlClient.SqlParameter("@creationdate", System.Data.SqlDbType.DateTime, 8, "creationdate"))
        '
        'SqlSelectCommand3
        '
        Me.SqlSelectCommand3.CommandText = "SELECT projectcode, changerequest, raisedby, raiseddate, approvedby, rejectedby," & _
        " approveddate, rejecteddate, status, resolution FROM changerequest"
        Me.SqlSelectCommand3.Connection = Me.SqlConnection1
        '
        'SqlInsertCommand3
        '
        Me.SqlInsertCommand3.CommandText = "INSERT INTO changerequest(projectcode, changerequest, raisedby, raiseddate, appro" & _
        "vedby, rejectedby, approveddate, rejecteddate, status, resolution) VALUES (@proj" & _
        "ectcode, @changerequest, @raisedby, @raiseddate, @approvedby, @rejectedby, @appr" & _
        "oveddate, @rejecteddate, @status, @resolution); SELECT projectcode, changerequest" & _
        ", raisedby, raiseddate, approvedby, rejectedby, approveddate, rejecteddate, stat" & _
        "us, resolution FROM changerequest"
        Me.SqlInsertCommand3.Connection = Me.SqlConnection1
        Me.SqlInsertCommand3.UpdatedRowSource = System.Data.UpdateRowSource.None
        Me.SqlInsertCommand3.Parameters.Add(New System.Data.SqlClient.SqlParameter("@projectcode", System.Data.SqlDbType.VarChar, 10, "projectcode"))
        Me.SqlInsertCommand3.Parameters.Add(New System.Data.SqlClient.SqlParameter("@changerequest", System.Data.SqlDbType.VarChar, 50, "changerequest"))
        Me.SqlInsertCommand3.Parameters.Add(New System.Data.SqlClient.SqlParameter("@raisedby", System.Data.SqlDbType.VarChar, 50, "raisedby"))
        Me.SqlInsertCommand3.Parameters.Add(New System.Data.SqlClient.SqlParameter("@raiseddate", System.Data.SqlDbType.DateTime, 8, "raiseddate"))
        Me.SqlInsertCommand3.Parameters.Add(New System.Data.SqlClient.SqlParameter("@approvedby", System.Data.SqlDbType.VarChar, 50, "approvedby"))
        Me.SqlInsertCommand3.Parameters.Add(New System.Data.SqlClient.SqlParameter("@rejectedby", System.Data.SqlDbType.VarChar, 50, "rejectedby"))
        Me.SqlInsertCommand3.Parameters.Add(New System.Data.SqlClient.SqlParameter("@approveddate", System.Data.SqlDbType.DateTime, 8, "approveddate"))
        Me.SqlInsertCommand3.Parameters.Add(New System.Data.SqlClient.SqlParameter("@rejecteddate", System.Data.SqlDbType.DateTime, 8, "rejecteddate"))
        Me.SqlInsertCommand3.Parameters.Add(New System.Data.SqlClient.SqlParameter("@status", System.Data.SqlDbType.VarChar, 10, "status"))
        Me.SqlInsertCommand3.Parameters.Add(New System.Data.SqlClient.SqlParameter("@resolution", System.Data.SqlDbType.VarChar, 50, "resolution"))
        '
        'SqlSelectCommand4
        '
        Me.SqlSelectCommand4.CommandText = "SELECT projectcode, analogous, bottomup, parameteric, selected, estimateddate FROM" & _
        " cost"
        Me.SqlSelectCommand4.Connection = Me.SqlConnection1
        '
        'SqlInsertCommand4
        '
        Me.SqlInsertCommand4.CommandText = "INSERT INTO cost(projectcode, analogous, bottomup, parameteric, selected, estimat" & _
        "eddate) VALUES (@projectcode, @analogous, @bottomup, @parameteric, @selected, @e" & _
        "stimateddate); SELECT projectcode, analogous, bottomup, parameteric, selected, e" & _
        "stimateddate FROM cost"
        Me.SqlInsertCommand4.Connection = Me.SqlConnection1
        Me.SqlInsertCommand4.UpdatedRowSource = System.Data.UpdateRowSource.None
        Me.SqlInsertCommand4.Parameters.Add(New System.Data.SqlClient.SqlParameter("@projectcode", System.Data.SqlDbType.VarChar, 10, "projectcode"))
        Me.SqlInsertCommand4.Parameters.Add(New System.Data.SqlClient.SqlParameter("@analogous", System.Data.SqlDbType.Float, 8, "analogous"))
        Me.SqlInsertCommand4.Parameters.Add(New System.Data.SqlClient.SqlParameter("@bottomup", System.Data.SqlDbType.Float, 8, "bottomup"))
        Me.SqlInsertCommand4.Parameters.Add(New System.Data.SqlClient.SqlParameter("@parameteric", System.Data.SqlDbType.Float, 8, "parameteric"))
        Me.SqlInsertCommand4.Parameters.Add(New System.Data.SqlClient.SqlParameter("@selected", System.Data.SqlDbType.Float, 8, "selected"))
        Me.SqlInsertCommand4.Parameters.Add(New System.Data.SqlClient.SqlParameter("@estimateddate", System.Data.SqlDbType.DateTime, 8, "estimateddate"))
        '
        'SqlSelectCommand5
        '
        Me.SqlSelectCommand5.CommandText = "SELECT projectcode, plannedvalue, earnedvalue, actualcost, budgetatcompletion, es" & _
        "timatedatcompletion, estimatedtocomplete, varianceatcompletion, cpi, spi FROM evan" & _
        "alysis"
        Me.SqlSelectCommand5.Connection = Me.SqlConnection1
        '
        'SqlInsertCommand5
        '
        Me.SqlInsertCommand5.CommandText = "INSERT INTO evanalysis(projectcode, plannedvalue, earnedvalue, actualcost, budget" & _
        "atcompletion, estimatedatcompletion, estimatedtocomplete, varianceatcompletion, " & _
        "cpi, spi) VALUES (@projectcode, @plannedvalue, @earnedvalue, @actualcost, @budget" & _
        "atcompletion, @estimatedatcompletion, @estimatedtocomplete, @varianceatcompletio" & _
        "n, @cpi, @spi); SELECT projectcode, plannedvalue, earnedvalue, actualcost, budget" & _
        "atcompletion, estimatedatcompletion, estimatedtocomplete, varianceatcompletion, " & _
        "cpi, spi FROM evanalysis"
        Me.SqlInsertCommand5.Connection = Me.SqlConnection1
        Me.SqlInsertCommand5.UpdatedRowSource = System.Data.UpdateRowSource.None
        Me.SqlInsertCommand5.Parameters.Add(New System.Data.SqlClient.SqlParameter("@projectcode", System.Data.SqlDbType.VarChar, 10, "projectcode"))
        Me.SqlInsertCommand5.Parameters.Add(New System.Data.SqlClient.SqlParameter("@plannedvalue", System.Data.SqlDbType.Int, 4, "plannedvalue"))
        Me.SqlInsertCommand5.Parameters.Add(New System.Data.SqlClient.SqlParameter("@earnedvalue", System.Data.SqlDbType.Int, 4, "earnedvalue"))
        Me.SqlInsertCommand5.Parameters.Add(New System.Data.SqlClient.SqlParameter("@actualcost", System.Data.SqlDbType.Float, 8, "actualcost"))
        Me.SqlInsertCommand5.Parameters.Add(New System.Data.SqlClient.SqlParameter("@budgetatcompletion", System.Data.SqlDbType.Float, 8, "budgetatcompletion"))
        Me.SqlInsertCommand5.Parameters.Add(New System.Data.SqlClient.SqlParameter("@estimatedatcompletion", System.Data.SqlDbType.Float, 8, "estimatedatcompletion"))
        Me.SqlInsertCommand5.Parameters.Add(New System.Data.SqlClient.SqlParameter("@estimatedtocomplete", System.Data.SqlDbType.Float, 8, "estimatedtocomplete"))
        Me.SqlInsertCommand5.Parameters.Add(New System.Data.SqlClient.SqlParameter("@varianceatcompletion", System.Data.SqlDbType.Float, 8, "varianceatcompletion"))
        Me.SqlInsertCommand5.Parameters.Add(New System.Data.SqlClient.SqlParameter("@cpi", System.Data.SqlDbType.Float, 8, "cpi"))
        Me.SqlInsertCommand5.Parameters.Add(New System.Data.SqlClient.SqlParameter("@spi", System.Data.SqlDbType.Float, 8, "spi"))
        '
        'SqlSelectCommand6
        '
        Me.SqlSelectCommand6.CommandText = "SELECT projectcode, deliverables, preparedby, expectedstart, expectedend, actuals" & _
        "tart, actualend, approvedby FROM majordeliverables"
        Me.SqlSelectCommand6.Connection = Me.SqlConnection1
        '
        'SqlInsertCommand6
        '
        Me.SqlInsertCommand6.CommandText = "INSERT INTO majordeliverables(projectcode, deliverables, preparedby, expectedstar" & _
        "t, expectedend, actualstart, actualend, approvedby) VALUES (@projectcode, @deliv" & _
        "erables, @preparedby, @expectedstart, @expectedend, @actualstart, @actualend, @a" & _
        "pprovedby); SELECT projectcode, deliverables, preparedby, expectedstart, expecte" & _
        "dend, actualstart, actualend, approvedby FROM majordeliverables"
        Me.SqlInsertCommand6.Connection = Me.SqlConnection1
        Me.SqlInsertCommand6.UpdatedRowSource = System.Data.UpdateRowSource.None
        Me.SqlInsertCommand6.Parameters.Add(New System.Data.SqlClient.SqlParameter("@projectcode", System.Data.SqlDbType.VarChar, 10, "projectcode"))
        Me.SqlInsertCommand6.Parameters.Add(New System.Data.SqlClient.SqlParameter("@deliverables", System.Data.SqlDbType.VarChar, 50, "deliverables"))
        Me.SqlInsertCommand6.Parameters.Add(New System.Data.SqlClient.SqlParameter("@preparedby", System.Data.SqlDbType.VarChar, 50, "preparedby"))
        Me.SqlInsertCommand6.Parameters.Add(New System.Data.SqlClient.SqlParameter("@expectedstart", System.Data.SqlDbType.DateTime, 8, "expectedstart"))
        Me.SqlInsertCommand6.Parameters.Add(New System.Data.SqlClient.SqlParameter("@expectedend", System.Data.SqlDbType.DateTime, 8, "expectedend"))
        Me.SqlInsertCommand6.Parameters.Add(New System.Data.SqlClient.SqlParameter("@actualstart", System.Data.SqlDbType.DateTime, 8, "actualstart"))
        Me.SqlInsertCommand6.Parameters.Add(New System.Data.SqlClient.SqlParameter("@actualend", System.Data.SqlDbType.DateTime, 8, "actualend"))
        Me.SqlInsertCommand6.Parameters.Add(New System.Data.SqlClient.SqlParameter("@approvedby", System.Data.SqlDbType.VarChar, 50, "approvedby"))
        '
        'SqlSelectCommand7
        '
        Me.SqlSelectCommand7.CommandText = "SELECT projectcode, minutescontent, createdby, creationdate, modifiedby, modified" & _
        "date FROM minutes"
        Me.SqlSelectCommand7.Connection = Me.SqlConnection1
        '
        'SqlInsertCommand7
        '
        Me.SqlInsertCommand7.CommandText = "INSERT INTO minutes(projectcode, minutescontent, createdby, creationdate, modifie" & _
        "dby, modifieddate) VALUES (@projectcode, @minutescontent, @createdby, @creation" & _
        "date, @modifiedby, @modifieddate); SELECT projectcode, minutescontent, createdby" & _
        ", creationdate, modifiedby, modifieddate FROM minutes"
        Me.SqlInsertCommand7.Connection = Me.SqlConnection1
        Me.SqlInsertCommand7.UpdatedRowSource = System.Data.UpdateRowSource.None
        Me.SqlInsertCommand7.Parameters.Add(New System.Data.SqlClient.SqlParameter("@projectcode", System.Data.SqlDbType.VarChar, 10, "projectcode"))
        Me.SqlInsertCommand7.Parameters.Add(New System.Data.SqlClient.SqlParameter("@minutescontent", System.Data.SqlDbType.VarBinary, 50, "minutescontent"))
        Me.SqlInsertCommand7.Parameters.Add(New System.Data.SqlClient.SqlParameter("@createdby", System.Data.SqlDbType.VarChar, 50, "createdby"))
        Me.SqlInsertCommand7.Parameters.Add(New System.Data.SqlClient.SqlParameter("@creationdate", System.Data.SqlDbType.DateTime, 8, "creationdate"))
        Me.SqlInsertCommand7.Parameters.Add(New System.Data.SqlClient.SqlParameter("@modifiedby", System.Data.SqlDbType.VarChar, 50, "modifiedby"))
        Me.SqlInsertCommand7.Parameters.Add(New System.Data.SqlClient.SqlParameter("@modifieddate", System.Data.SqlDbType.DateTime, 8, "modifieddate"))
        '
        'SqlSelectCommand8
        '
        Me.SqlSelectCommand8.CommandText = "SELECT projectcode, projecttitle, startdate, enddate, projectpm, description, pma" & _
        "ssigned, objective, businesscase, [productdesc-deliver], seniormanagement, appro" & _
        "vedby, accesslevel FROM projectcharter"
        Me.SqlSelectCommand8.Connection = Me.SqlConnection1
        '
        'SqlInsertCommand8
        '
        Me.SqlInsertCommand8.CommandText = "INSERT INTO projectcharter(projectcode, projecttitle, startdate, enddate, project" & _
        "pm, description, pmassigned, objective, businesscase, [productdesc-deliver], sen" & _
        "iormanagement, approvedby, accesslevel) VALUES (@projectcode, @projecttitle, @st" & _
        "artdate, @enddate, @projectpm, @description, @pmassigned, @objective, @businessc" & _
        "ase, @Param1, @seniormanagement, @approvedby, @accesslevel); SELECT projectcode," & _
        " projecttitle, startdate, enddate, projectpm, description, pmassigned, objective" & _
        ", businesscase, [productdesc-deliver], seniormanagement, approvedby, accesslevel" & _
        " FROM projectcharter WHERE (projectcode = @projectcode)"
        Me.SqlInsertCommand8.Connection = Me.SqlConnection1
        Me.SqlInsertCommand8.Parameters.Add(New System.Data.SqlClient.SqlParameter("@projectcode", System.Data.SqlDbType.VarChar, 20, "projectcode"))
        Me.SqlInsertCommand8.Parameters.Add(New System.Data.SqlClient.SqlParameter("@projecttitle", System.Data.SqlDbType.VarChar, 50, "projecttitle"))
        Me.SqlInsertCommand8.Parameters.Add(New System.Data.SqlClient.SqlParameter("@startdate", System.Data.SqlDbType.DateTime, 8, "startdate"))
        Me.SqlInsertCommand8.Parameters.Add(New System.Data.SqlClient.SqlParameter("@enddate", System.Data.SqlDbType.DateTime, 8, "enddate"))
        Me.SqlInsertCommand8.Parameters.Add(New System.Data.SqlClient.SqlParameter("@projectpm", System.Data.SqlDbType.VarChar, 30, "projectpm"))
        Me.SqlInsertCommand8.Parameters.Add(New System.Data.SqlClient.SqlParameter("@description", System.Data.SqlDbType.VarChar, 100, "description"))
        Me.SqlInsertCommand8.Parameters.Add(New System.Data.SqlClient.SqlParameter("@pmassigned", System.Data.SqlDbType.VarChar, 100, "pmassigned"))
        Me.SqlInsertCommand8.Parameters.Add(New System.Data.SqlClient.SqlParameter("@objective", System.Data.SqlDbType.VarChar, 100, "objective"))
        Me.SqlInsertCommand8.Parameters.Add(New System.Data.SqlClient.SqlParameter("@businesscase", System.Data.SqlDbType.VarChar, 100, "businesscase"))
        Me.SqlInsertCommand8.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Param1", System.Data.SqlDbType.VarChar, 100, "productdesc-deliver"))
        Me.SqlInsertCommand8.Parameters.Add(New System.Data.SqlClient.SqlParameter("@seniormanagement", System.Data.SqlDbType.VarChar, 30, "seniormanagement"))
        Me.SqlInsertCommand8.Parameters.Add(New System.Data.SqlClient.SqlParameter("@approvedby", System.Data.SqlDbType.VarChar, 30, "approvedby"))
        Me.SqlInsertCommand8.Parameters.Add(New System.Data.SqlClient.SqlParameter("@accesslevel", System.Data.SqlDbType.Int, 4, "accesslevel"))
        '
        'SqlUpdateCommand1
        '
        Me.SqlUpdateCommand1.CommandText = "UPDATE projectcharter SET projectcode = @projectcode, projecttitle = @projecttitl" & _
        "e, startdate = @startdate, enddate = @enddate, projectpm = @projectpm, descripti" & _
        "on = @description, pmassigned = @pmassigned, objective = @objective, businesscas" & _
        "e = @businesscase, [productdesc-deliver] = @Param2, seniormanagement = @seniorma" & _
        "nagement, approvedby = @approvedby, accesslevel = @accesslevel WHERE (projectcod" & _
        "e = @Original_projectcode) AND (accesslevel = @Original_accesslevel OR @Original" & _
        "_accesslevel IS NULL AND accesslevel IS NULL) AND (approvedby = @Original_approv" & _
        "edby OR @Original_approvedby IS NULL AND approvedby IS NULL) AND (businesscase =" & _
        " @Original_businesscase OR @Original_businesscase IS NULL AND businesscase IS NU" & _
        "LL) AND (description = @Original_description OR @Original_description IS NULL AN" & _
        "D description IS NULL) AND (enddate = @Original_enddate OR @Original_enddate IS " & _
        "NULL AND enddate IS NULL) AND (objective = @Original_objective OR @Original_obje" & _
        "ctive IS NULL AND objective IS NULL) AND (pmassigned = @Original_pmassigned OR @" & _
        "Original_pmassigned IS NULL AND pmassigned IS NULL) AND ([productdesc-deliver] =" & _
        " @Original_productdesc_deliver OR @Original_productdesc_deliver IS NULL AND [pro" & _
        "ductdesc-deliver] IS NULL) AND (projectpm = @Original_projectpm) AND (projecttit" & _
        "le = @Original_projecttitle) AND (seniormanagement = @Original_seniormanagement " & _
        "OR @Original_seniormanagement IS NULL AND seniormanagement IS NULL) AND (startda" & _
        "te = @Original_startdate OR @Original_startdate IS NULL AND startdate IS NULL); " & _
        "SELECT projectcode, projecttitle, startdate, enddate, projectpm, description, pm" & _
        "assigned, objective, businesscase, [productdesc-deliver], seniormanagement, appr" & _
        "ovedby, accesslevel FROM projectcharter WHERE (projectcode = @projectcode)"
        Me.SqlUpdateCommand1.Connection = Me.SqlConnection1
        Me.SqlUpdateCommand1.Parameters.Add(New System.Data.SqlClient.SqlParameter("@projectcode", System.Data.SqlDbType.VarChar, 20, "projectcode"))
        Me.SqlUpdateCommand1.Parameters.Add(New System.Data.SqlClient.SqlParameter("@projecttitle", System.Data.SqlDbType.VarChar, 50, "projecttitle"))
        Me.SqlUpdateCommand1.Parameters.Add(New System.Data.SqlClient.SqlParameter("@startdate", System.Data.SqlDbType.DateTime, 8, "startdate"))
        Me.SqlUpdateCommand1.Parameters.Add(New System.Data.SqlClient.SqlParameter("@enddate", System.Data.SqlDbType.DateTime, 8, "enddate"))
        Me.SqlUpdateCommand1.Parameters.Add(New System.Data.SqlClient.SqlParameter("@projectpm", System.Data.SqlDbType.VarChar, 30, "projectpm"))
        Me.SqlUpdateCommand1.Parameters.Add(New System.Data.SqlClient.SqlParameter("@description", System.Data.SqlDbType.VarChar, 100, "description"))
        Me.SqlUpdateCommand1.Parameters.Add(New System.Data.SqlClient.SqlParameter("@pmassigned", System.Data.SqlDbType.VarChar, 100, "pmassigned"))
        Me.SqlUpdateCommand1.Parameters.Add(New System.Data.SqlClient.SqlParameter("@objective", System.Data.SqlDbType.VarChar, 100, "objective"))
        Me.SqlUpdateCommand1.Parameters.Add(New System.Data.SqlClient.SqlParameter("@businesscase", System.Data.SqlDbType.VarChar, 100, "businesscase"))
        Me.SqlUpdateCommand1.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Param2", System.Data.SqlDbType.VarChar, 100, "productdesc-deliver"))
        Me.SqlUpdateCommand1.Parameters.Add(New System.Data.SqlClient.SqlParameter("@seniormanagement", System.Data.SqlDbType.VarChar, 30, "seniormanagement"))
        Me.SqlUpdateCommand1.Parameters.Add(New System.Data.SqlClient.SqlParameter("@approvedby", System.Data.SqlDbType.VarChar, 30, "approvedby"))
        Me.SqlUpdateCommand1.Parameters.Add(New System.Data.SqlClient.SqlParameter("@accesslevel", System.Data.SqlDbType.Int, 4, "accesslevel"))
        Me.SqlUpdateCommand1.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_projectcode", System.Data.SqlDbType.VarChar, 20, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "projectcode", System.Data.DataRowVersion.Original, Nothing))
        Me.SqlUpdateCommand1.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_accesslevel", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "accesslevel", System.Data.DataRowVersion.Original, Nothing))
        Me.SqlUpdateCommand1.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_approvedby", System.Data.SqlDbType.VarChar, 30, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "approvedby", System.Data.DataRowVersion.Original, Nothing))
        Me.SqlUpdateCommand1.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_businesscase", System.Data.SqlDbType.VarChar, 100, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "businesscase", System.Data.DataRowVersion.Original, Nothing))
        Me.SqlUpdateCommand1.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_description", System.Data.SqlDbType.VarChar, 100, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "description", System.Data.DataRowVersion.Original, Nothing))
        Me.SqlUpdateCommand1.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_enddate", System.Data.SqlDbType.DateTime, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "enddate", System.Data.DataRowVersion.Original, Nothing))
        Me.SqlUpdateCommand1.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_objective", System.Data.SqlDbType.VarChar, 100, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "objective", System.Data.DataRowVersion.Original, Nothing))
        Me.SqlUpdateCommand1.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_pmassigned", System.Data.SqlDbType.VarChar, 100, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "pmassigned", System.Data.DataRowVersion.Original, Nothing))
        Me.SqlUpdateCommand1.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_productdesc_deliver", System.Data.SqlDbType.VarChar, 100, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "productdesc-deliver", System.Data.DataRowVersion.Original, Nothing))
        Me.SqlUpdateCommand1.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_projectpm", System.Data.SqlDbType.VarChar, 30, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "projectpm", System.Data.DataRowVersion.Original, Nothing))
        Me.SqlUpdateCommand1.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_projecttitle", System.Data.SqlDbType.VarChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "projecttitle", System.Data.DataRowVersion.Original, Nothing))
        Me.SqlUpdateCommand1.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_seniormanagement", System.Data.SqlDbType.VarChar, 30, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "seniormanagement", System.Data.DataRowVersion.Original, Nothing))
        Me.SqlUpdateCommand1.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_startdate", System.Data.SqlDbType.DateTime, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "startdate", System.Data.DataRowVersion.Original, Nothing))
        '
        'SqlDeleteCommand1
        '
        Me.SqlDeleteCommand1.CommandText = "DELETE FROM projectcharter WHERE (projectcode = @Original_projectcode) AND (acces" & _
        "slevel = @Original_accesslevel OR @Original_accesslevel IS NULL AND accesslevel I" & _
        "S NULL) AND (approvedby = @Original_approvedby OR @Original_approvedby IS NULL A" & _
        "ND approvedby IS NULL) AND (businesscase = @Original_businesscase OR @Original_b" & _
        "usinesscase IS NULL AND businesscase IS NULL) AND (description = @Original_descr" & _
        "iption OR @Original_description IS NULL AND description IS NULL) AND (enddate = @" & _
        "Original_enddate OR @Original_enddate IS NULL AND enddate IS NULL) AND (objectiv" & _
        "e = @Original_objective OR @Original_objective IS NULL AND objective IS NULL) AN" & _
        "D (pmassigned = @Original_pmassigned OR @Original_pmassigned IS NULL AND pmassig" & _
        "ned IS NULL) AND ([productdesc-deliver] = @Original_productdesc_deliver OR @Orig" & _
        "inal_productdesc_deliver IS NULL AND [productdesc-deliver] IS NULL) AND (project" & _
        "pm = @Original_projectpm) AND (projecttitle = @Original_projecttitle) AND (senior" & _
        "management = @Original_seniormanagement OR @Original_seniormanagement IS NULL AN" & _
        "D seniormanagement IS NULL) AND (startdate = @Original_startdate OR @Original_sta" & _
        "rtdate IS NULL AND startdate IS NULL)"
        Me.SqlDeleteCommand1.Connection = Me.SqlConnection1
        Me.SqlDeleteCommand1.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_projectcode", System.Data.SqlDbType.VarChar, 20, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "projectcode", System.Data.DataRowVersion.Original, Nothing))
        Me.SqlDeleteCommand1.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_accesslevel", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "accesslevel", System.Data.DataRowVersion.Original, Nothing))
        Me.SqlDeleteCommand1.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_approvedby", System.Data.SqlDbType.VarChar, 30, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "approvedby", System.Data.DataRowVersion.Original, Nothing))
        Me.SqlDeleteCommand1.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_businesscase", System.Data.SqlDbType.VarChar, 100, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "businesscase", System.Data.DataRowVersion.Original, Nothing))
        Me.SqlDeleteCommand1.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_description", System.Data.SqlDbType.VarChar, 100, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "description", System.Data.DataRowVersion.Original, Nothing))
        Me.SqlDeleteCommand1.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_enddate", System.Data.SqlDbType.DateTime, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "enddate", System.Data.DataRowVersion.Original, Nothing))
        Me.SqlDeleteCommand1.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_objective", System.Data.SqlDbType.VarChar, 100, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "objective", System.Data.DataRowVersion.Original, Nothing))
        Me.SqlDeleteCommand1.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_pmassigned", System.Data.SqlDbType.VarChar, 100, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "pmassigned", System.Data.DataRowVersion.Original, Nothing))
        Me.SqlDeleteCommand1.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_productdesc_deliver", System.Data.SqlDbType.VarChar, 100, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "productdesc-deliver", System.Data.DataRowVersion.Original, Nothing))
        Me.SqlDeleteCommand1.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_projectpm", System.Data.SqlDbType.VarChar, 30, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "projectpm", System.Data.DataRowVersion.Original, Nothing))
        Me.SqlDeleteCommand1.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_projecttitle", System.Data.SqlDbType.VarChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "projecttitle", System.Data.DataRowVersion.Original, Nothing))
        Me.SqlDeleteCommand1.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_seniormanagement", System.Data.SqlDbType.VarChar, 30, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "seniormanagement", System.Data.DataRowVersion.Original, Nothing))
        Me.SqlDeleteCommand1.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_startdate", System.Data.SqlDbType.DateTime, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "startdate", System.Data.DataRowVersion.Original, Nothing))
        '
        'SqlSelectCommand9
        '
        Me.SqlSelectCommand9.CommandText = "SELECT projectcode, projecttitle, tender, issuedby, closingdate, proposalmanager," & _
        " creationdate, approvedby FROM proposal"
        Me.SqlSelectCommand9.Connection = Me.SqlConnection1
        '
        'SqlInsertCommand9
        '
        Me.SqlInsertCommand9.CommandText = "INSERT INTO proposal(projectcode, projecttitle, tender, issuedby, closingdate, pr" & _
        "oposalmanager, creationdate, approvedby) VALUES (@projectcode, @projecttitle, @t" & _
        "ender, @issuedby, @closingdate, @proposalmanager, @creationdate, @approvedby); S" & _
        "ELECT projectcode, projecttitle, tender, issuedby, closingdate, proposalmanager," & _
        " creationdate, approvedby FROM proposal"
        Me.SqlInsertCommand9.Connection = Me.SqlConnection1
        Me.SqlInsertCommand9.UpdatedRowSource = System.Data.UpdateRowSource.None
        Me.SqlInsertCommand9.Parameters.Add(New System.Data.SqlClient.SqlParameter("@projectcode", System.Data.SqlDbType.VarChar, 10, "projectcode"))
        Me.SqlInsertCommand9.Parameters.Add(New System.Data.SqlClient.SqlParameter("@projecttitle", System.Data.SqlDbType.VarChar, 50, "projecttitle"))
        Me.SqlInsertCommand9.Parameters.Add(New System.Data.SqlClient.SqlParameter("@tender", System.Data.SqlDbType.VarChar, 50, "tender"))
        Me.SqlInsertCommand9.Parameters.Add(New System.Data.SqlClient.SqlParameter("@issuedby", System.Data.SqlDbType.VarChar, 50, "issuedby"))
        Me.SqlInsertCommand9.Parameters.Add(New System.Data.SqlClient.SqlParameter("@closingdate", System.Data.SqlDbType.DateTime, 8, "closingdate"))
        Me.SqlInsertCommand9.Parameters.Add(New System.Data.SqlClient.SqlParameter("@proposalmanager", System.Data.SqlDbType.VarChar, 50, "proposalmanager"))
        Me.SqlInsertCommand9.Parameters.Add(New System.Data.SqlClient.SqlParameter("@creationdate", System.Data.SqlDbType.DateTime, 8, "creationdate"))
        Me.SqlInsertCommand9.Parameters.Add(New System.Data.SqlClient.SqlParameter("@approvedby", System.Data.SqlDbType.VarChar, 50, "approvedby"))
        '
        'SqlSelectCommand10
        '
        Me.SqlSelectCommand10.CommandText = "SELECT projectcode, riskfactor, riskresponse, priority, owner, strategies FROM ri" & _
        "sk"
        Me.SqlSelectCommand10.Connection = Me.SqlConnection1
        '
        'SqlInsertCommand10
        '
        Me.SqlInsertCommand10.CommandText = "INSERT INTO risk(projectcode, riskfactor, riskresponse, priority, owner, strategi" & _
        "es) VALUES (@projectcode, @riskfactor, @riskresponse, @priority, @owner, @strate" & _
        "gies); SELECT projectcode, riskfactor, riskresponse, priority, owner, strategies" & _
        " FROM risk"
        Me.SqlInsertCommand10.Connection = Me.SqlConnection1
        Me.SqlInsertCommand10.UpdatedRowSource = System.Data.UpdateRowSource.None
        Me.SqlInsertCommand10.Parameters.Add(New System.Data.SqlClient.SqlParameter("@projectcode", System.Data.SqlDbType.VarChar, 10, "projectcode"))
        Me.SqlInsertCommand10.Parameters.Add(New System.Data.SqlClient.SqlParameter("@riskfactor", System.Data.SqlDbType.VarChar, 50, "riskfactor"))
        Me.SqlInsertCommand10.Parameters.Add(New System.Data.SqlClient.SqlParameter("@riskresponse", System.Data.SqlDbType.VarChar, 50, "riskresponse"))
        Me.SqlInsertCommand10.Parameters.Add(New System.Data.SqlClient.SqlParameter("@priority", System.Data.SqlDbType.VarChar, 10, "priority"))
        Me.SqlInsertCommand10.Parameters.Add(New System.Data.SqlClient.SqlParameter("@owner", System.Data.SqlDbType.VarChar, 50, "owner"))
        Me.SqlInsertCommand10.Parameters.Add(New System.Data.SqlClient.SqlParameter("@strategies", System.Data.SqlDbType.VarChar, 50, "strategies"))
        '
        'SqlSelectCommand11
        '
        Me.SqlSelectCommand11.CommandText = "SELECT projectcode, projectscope, proposedby, proposeddate, approvedby, approvedd" & _
        "ate FROM sow"
        Me.SqlSelectCommand11.Connection = Me.SqlConnection1
        '
        'SqlInsertCommand11
        '
        Me.SqlInsertCommand11.CommandText = "INSERT INTO sow(projectcode, projectscope, proposedby, proposeddate, approvedby," & _
        " approveddate) VALUES (@projectcode, @projectscope, @proposedby, @proposeddate, " & _
        "@approvedby, @approveddate); SELECT projectcode, projectscope, proposedby, propos" & _
        "eddate, approvedby, approveddate FROM sow"
        Me.SqlInsertCommand11.Connection = Me.SqlConnection1
        Me.SqlInsertCommand11.UpdatedRowSource = System.Data.UpdateRowSource.None
        Me.SqlInsertCommand11.Parameters.Add(New System.Data.SqlClient.SqlParameter("@projectcode", System.Data.SqlDbType.VarChar, 10, "projectcode"))
        Me.SqlInsertCommand11.Parameters.Add(New System.Data.SqlClient.SqlParameter("@projectscope", System.Data.SqlDbType.VarChar, 200, "projectscope"))
        Me.SqlInsertCommand11.Parameters.Add(New System.Data.SqlClient.SqlParameter("@proposedby", System.Data.SqlDbType.VarChar, 50, "proposedby"))
        Me.SqlInsertCommand11.Parameters.Add(New System.Data.SqlClient.SqlParameter("@proposeddate", System.Data.SqlDbType.DateTime, 8, "proposeddate"))
        Me.SqlInsertCommand11.Parameters.Add(New System.Data.SqlClient.SqlParameter("@approvedby", System.Data.SqlDbType.VarChar, 50, "approvedby"))
        Me.SqlInsertCommand11.Parameters.Add(New System.Data.SqlClient.SqlParameter("@approveddate", System.Data.SqlDbType.DateTime, 8, "approveddate"))
        '
        'SqlSelectCommand12
        '
        Me.SqlSelectCommand12.CommandText = "SELECT projectcode, stakeholderdepartment, stakeholdername, stakeholdertitle, exp" & _
        "ecteddesc, contactno, emailaddress FROM stakeholder"
        Me.SqlSelectCommand12.Connection = Me.SqlConnection1
        '
        'SqlInsertCommand12
        '
        Me.SqlInsertCommand12.CommandText = "INSERT INTO stakeholder(projectcode, stakeholderdepartment, stakeholdername, stak" & _
        "eholdertitle, expecteddesc, contactno, emailaddress) VALUES (@projectcode, @stak" & _
        "eholderdepartment, @stakeholdername, @stakeholdertitle, @expecteddesc, @contactn" & _
        "o, @emailaddress); SELECT projectcode, stakeholderdepartment, stakeholdername, s" & _
        "takeholdertitle, expecteddesc, contactno, emailaddress FROM stakeholder"
        Me.SqlInsertCommand12.Connection = Me.SqlConnection1
        Me.SqlInsertCommand12.UpdatedRowSource = System.Data.UpdateRowSource.None
        Me.SqlInsertCommand12.Parameters.Add(New System.Data.SqlClient.SqlParameter("@projectcode", System.Data.SqlDbType.VarChar, 10, "projectcode"))
        Me.SqlInsertCommand12.Parameters.Add(New System.Data.SqlClient.SqlParameter("@stakeholderdepartment", System.Data.SqlDbType.VarChar, 50, "stakeholderdepartment"))
        Me.SqlInsertCommand12.Parameters.Add(New System.Data.SqlClient.SqlParameter("@stakeholdername", System.Data.SqlDbType.VarChar, 50, "stakeholdername"))
        Me.SqlInsertCommand12.Parameters.Add(New System.Data.SqlClient.SqlParameter("@stakeholdertitle", System.Data.SqlDbType.VarChar, 50, "stakeholdertitle"))
        Me.SqlInsertCommand12.Parameters.Add(New System.Data.SqlClient.SqlParameter("@expecteddesc", System.Data.SqlDbType.VarChar, 50, "expecteddesc"))
        Me.SqlInsertCommand12.Parameters.Add(New System.Data.SqlClient.SqlParameter("@contactno", System.Data.SqlDbType.VarChar, 30, "contactno"))
        Me.SqlInsertCommand12.Parameters.Add(New System.Data.SqlClient.SqlParameter("@emailaddress", System.Data.SqlDbType.VarChar, 50, "emailaddress"))
        '
        'SqlSelectCommand13
        '
        Me.SqlSelectCommand13.CommandText = "SELECT projectcode, projectmember, role, cost, reportedto, emailaddress, officetel" & _
        ", mobileno, chargescheme FROM team"
        Me.SqlSelectCommand13.Connection = Me.SqlConnection1
        '
        'SqlInsertCommand13
        '
        Me.SqlInsertCommand13.CommandText = "INSERT INTO team(projectcode, projectmember, role, cost, reportedto, emailaddress" & _
        ", officetel, mobileno, chargescheme) VALUES (@projectcode, @projectmember, @role" & _
        ", @cost, @reportedto, @emailaddress, @officetel, @mobileno, @chargescheme); SELEC" & _
        "T projectcode, projectmember, role, cost, reportedto, emailaddress, officetel, mo" & _
        "bileno, chargescheme FROM team"
        Me.SqlInsertCommand13.Connection = Me.SqlConnection1
        Me.SqlInsertCommand13.UpdatedRowSource = System.Data.UpdateRowSource.None
        Me.SqlInsertCommand13.Parameters.Add(New System.Data.SqlClient.SqlParameter("@projectcode", System.Data.SqlDbType.VarChar, 10, "projectcode"))
        Me.SqlInsertCommand13.Parameters.Add(New System.Data.SqlClient.SqlParameter("@projectmember", System.Data.SqlDbType.VarChar, 50, "projectmember"))
        Me.SqlInsertCommand13.Parameters.Add(New System.Data.SqlClient.SqlParameter("@role", System.Data.SqlDbType.VarChar, 30, "role"))
        Me.SqlInsertCommand13.Parameters.Add(New System.Data.SqlClient.SqlParameter("@cost", System.Data.SqlDbType.VarChar, 50, "cost"))
        Me.SqlInsertCommand13.Parameters.Add(New System.Data.SqlClient.SqlParameter("@reportedto", System.Data.SqlDbType.VarChar, 30, "reportedto"))
        Me.SqlInsertCommand13.Parameters.Add(New System.Data.SqlClient.SqlParameter("@emailaddress", System.Data.SqlDbType.VarChar, 50, "emailaddress"))
        Me.SqlInsertCommand13.Parameters.Add(New System.Data.SqlClient.SqlParameter("@officetel", System.Data.SqlDbType.VarChar, 30, "officetel"))
        Me.SqlInsertCommand13.Parameters.Add(New System.Data.SqlClient.SqlParameter("@mobileno", System.Data.SqlDbType.VarChar, 30, "mobileno"))
        Me.SqlInsertCommand13.Parameters.Add(New System.Data.SqlClient.SqlParameter("@chargescheme", System.Data.SqlDbType.VarChar, 10, "chargescheme"))
        '
        'SqlConnection1
        '
        Me.SqlConnection1.ConnectionString = "workstation id=DBSERVER;packet size=4096;integrated security=SSPI;data source=dbserver.exa" & _
        "mple;persist security info=False;initial catalog=kbpms"
        '
        'dbBudget
        '
        Me.dbBudget.InsertCommand = Me.SqlInsertCommand1
        Me.dbBudget.SelectCommand = Me.SqlSelectCommand1
        Me.dbBudget.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "budget", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("projectcode", "projectcode"), New System.Data.Common.DataColumnMapping("budgetamount", "budgetamount"), New System.Data.Common.DataColumnMapping("approvedby", "approvedby"), New System.Data.Common.DataColumnMapping("approveddate", "approveddate")})})
        '
        'dbWBS
        '
        Me.dbWBS.InsertCommand = Me.SqlInsertCommand2
        Me.dbWBS.SelectCommand = Me.SqlSelectCommand2
        Me.dbWBS.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "wbs", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("projectcode", "projectcode"), New System.Data.Common.DataColumnMapping("taskno", "taskno"), New System.Data.Common.DataColumnMapping("dateissued", "dateissued"), New System.Data.Common.DataColumnMapping("personassigned", "personassigned"), New System.Data.Common.DataColumnMapping("taskdesc", "taskdesc"), New System.Data.Common.DataColumnMapping("quantifiedobjective", "quantifiedobjective"), New System.Data.Common.DataColumnMapping("productdesc", "productdesc"), New System.Data.Common.DataColumnMapping("acceptancecritera", "acceptancecritera"), New System.Data.Common.DataColumnMapping("deliverables", "deliverables"), New System.Data.Common.DataColumnMapping("assumptions", "assumptions"), New System.Data.Common.DataColumnMapping("resourcesassigned", "resourcesassigned"), New System.Data.Common.DataColumnMapping("duration", "duration"), New System.Data.Common.DataColumnMapping("cost", "cost"), New System.Data.Common.DataColumnMapping("duedate", "duedate"), New System.Data.Common.DataColumnMapping("taskbefore", "taskbefore"), New System.Data.Common.DataColumnMapping("taskafter", "taskafter"), New System.Data.Common.DataColumnMapping("approved", "approved"), New System.Data.Common.DataColumnMapping("creationdate", "creationdate")})})
        '
        'dbChangeRequest
        '
        Me.dbChangeRequest.InsertCommand = Me.SqlInsertCommand3
        Me.dbChangeRequest.SelectCommand = Me.SqlSelectCommand3
        Me.dbChangeRequest.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "changerequest", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("projectcode", "projectcode"), New System.Data.Common.DataColumnMapping("changerequest", "changerequest"), New System.Data.Common.DataColumnMapping("raisedby", "raisedby"), New System.Data.Common.DataColumnMapping("raiseddate", "raiseddate"), New System.Data.Common.DataColumnMapping("approvedby", "approvedby"), New System.Data.Common.DataColumnMapping("rejectedby", "rejectedby"), New System.Data.Common.DataColumnMapping("approveddate", "approveddate"), New System.Data.Common.DataColumnMapping("rejecteddate", "rejecteddate"), New System.Data.Common.DataColumnMapping("status", "status"), New System.Data.Common.DataColumnMapping("resolution", "resolution")})})
        '
        'dbCost
        '
        Me.dbCost.InsertCommand = Me.SqlInsertCommand4
        Me.dbCost.SelectCommand = Me.SqlSelectCommand4
        Me.dbCost.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "cost", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("projectcode", "projectcode"), New System.Data.Common.DataColumnMapping("analogous", "analogous"), New System.Data.Common.DataColumnMapping("bottomup", "bottomup"), New System.Data.Common.DataColumnMapping("parameteric", "parameteric"), New System.Data.Common.DataColumnMapping("selected", "selected"), New System.Data.Common.DataColumnMapping("estimateddate", "estimateddate")})})
        '
        'dbEVanalysis
        '
        Me.dbEVanalysis.InsertCommand = Me.SqlInsertCommand5
        Me.dbEVanalysis.SelectCommand = Me.SqlSelectCommand5
        Me.dbEVanalysis.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "evanalysis", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("projectcode", "projectcode"), New System.Data.Common.DataColumnMapping("plannedvalue", "plannedvalue"), New System.Data.Common.DataColumnMapping("earnedvalue", "earnedvalue"), New System.Data.Common.DataColumnMapping("actualcost", "actualcost"), New System.Data.Common.DataColumnMapping("budgetatcompletion", "budgetatcompletion"), New System.Data.Common.DataColumnMapping("estimatedatcompletion", "estimatedatcompletion"), New System.Data.Common.DataColumnMapping("estimatedtocomplete", "estimatedtocomplete"), New System.Data.Common.DataColumnMapping("varianceatcompletion", "varianceatcompletion"), New System.Data.Common.DataColumnMapping("cpi", "cpi"), New System.Data.Common.DataColumnMapping("spi", "spi")})})
        '
        'dbMajordeliverables
        '
        Me.dbMajordeliverables.InsertCommand = Me.SqlInsertCommand6
        Me.dbMajordeliverables.SelectCommand = Me.SqlSelectCommand6
        Me.dbMajordeliverables.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "majordeliverables", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("projectcode", "projectcode"), New System.Data.Common.DataColumnMapping("deliverables", "deliverables"), New System.Data.Common.DataColumnMapping("preparedby", "preparedby"), New System.Data.Common.DataColumnMapping("expectedstart", "expectedstart"), New System.Data.Common.DataColumnMapping("expectedend", "expectedend"), New System.Data.Common.DataColumnMapping("actualstart", "actualstart"), New System.Data.Common.DataColumnMapping("actualend", "actualend"), New System.Data.Common.DataColumnMapping("approvedby", "approvedby")})})
        '
        'dbMintues
        '
        Me.dbMintues.InsertCommand = Me.SqlInsertCommand7
        Me.dbMintues.SelectCommand = Me.SqlSelectCommand7
        Me.dbMintues.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "minutes", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("projectcode", "projectcode"), New System.Data.Common.DataColumnMapping("minutescontent", "minutescontent"), New System.Data.Common.DataColumnMapping("createdby", "createdby"), New System.Data.Common.DataColumnMapping("creationdate", "creationdate"), New System.Data.Common.DataColumnMapping("modifiedby", "modifiedby"), New System.Data.Common.DataColumnMapping("modifieddate", "modifieddate")})})
        '
        'dbProjectCharter
        '
        Me.dbProjectCharter.DeleteCommand = Me.SqlDeleteCommand1
        Me.dbProjectCharter.InsertCommand = Me.SqlInsertCommand8
        Me.dbProjectCharter.SelectCommand = Me.SqlSelectCommand8
        Me.dbProjectCharter.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "projectcharter", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("projectcode", "projectcode"), New System.Data.Common.DataColumnMapping("projecttitle", "projecttitle"), New System.Data.Common.DataColumnMapping("startdate", "startdate"), New System.Data.Common.DataColumnMapping("enddate", "enddate"), New System.Data.Common.DataColumnMapping("projectpm", "projectpm"), New System.Data.Common.DataColumnMapping("description", "description"), New System.Data.Common.DataColumnMapping("pmassigned", "pmassigned"), New System.Data.Common.DataColumnMapping("objective", "objective"), New System.Data.Common.DataColumnMapping("businesscase", "businesscase"), New System.Data.Common.DataColumnMapping("productdesc-deliver", "productdesc-deliver"), New System.Data.Common.DataColumnMapping("seniormanagement", "seniormanagement"), New System.Data.Common.DataColumnMapping("approvedby", "approvedby"), New System.Data.Common.DataColumnMapping("accesslevel", "accesslevel")})})
        Me.dbProjectCharter.UpdateCommand = Me.SqlUpdateCommand1
        '
        'dbProposal
        '
        Me.dbProposal.InsertCommand = Me.SqlInsertCommand9
        Me.dbProposal.SelectCommand = Me.SqlSelectCommand9
        Me.dbProposal.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "proposal", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("projectcode", "projectcode"), New System.Data.Common.DataColumnMapping("projecttitle", "projecttitle"), New System.Data.Common.DataColumnMapping("tender", "tender"), New System.Data.Common.DataColumnMapping("issuedby", "issuedby"), New System.Data.Common.DataColumnMapping("closingdate", "closingdate"), New System.Data.Common.DataColumnMapping("proposalmanager", "proposalmanager"), New System.Data.Common.DataColumnMapping("creationdate", "creationdate"), New System.Data.Common.DataColumnMapping("approvedby", "approvedby")})})
        '
        'dbRisk
        '
        Me.dbRisk.InsertCommand = Me.SqlInsertCommand10
        Me.dbRisk.SelectCommand = Me.SqlSelectCommand10
        Me.dbRisk.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "risk", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("projectcode", "projectcode"), New System.Data.Common.DataColumnMapping("riskfactor", "riskfactor"), New System.Data.Common.DataColumnMapping("riskresponse", "riskresponse"), New System.Data.Common.DataColumnMapping("priority", "priority"), New System.Data.Common.DataColumnMapping("owner", "owner"), New System.Data.Common.DataColumnMapping("strategies", "strategies")})})
        '
        'dbSOW
        '
        Me.dbSOW.InsertCommand = Me.SqlInsertCommand11
        Me.dbSOW.SelectCommand = Me.SqlSelectCommand11
        Me.dbSOW.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "sow", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("projectcode", "projectcode"), New System.Data.Common.DataColumnMapping("projectscope", "projectscope"), New System.Data.Common.DataColumnMapping("proposedby", "proposedby"), New System.Data.Common.DataColumnMapping("proposeddate", "proposeddate"), New System.Data.Common.DataColumnMapping("approvedby", "approvedby"), New System.Data.Common.DataColumnMapping("approveddate", "approveddate")})})
        '
        'dbStakeholder
        '
        Me.dbStakeholder.InsertCommand = Me.SqlInsertCommand12
        Me.dbStakeholder.SelectCommand = Me.SqlSelectCommand12
        Me.dbStakeholder.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "stakeholder", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("projectcode", "projectcode"), New System.Data.Common.DataColumnMapping("stakeholderdepartment", "stakeholderdepartment"), New System.Data.Common.DataColumnMapping("stakeholdername", "stakeholdername"), New System.Data.Common.DataColumnMapping("stakeholdertitle", "stakeholdertitle"), New System.Data.Common.DataColumnMapping("expecteddesc", "expecteddesc"), New System.Data.Common.DataColumnMapping("contactno", "contactno"), New System.Data.Common.DataColumnMapping("emailaddress", "emailaddress")})})
        '
        'dbTeam
        '
        Me.dbTeam.InsertCommand = Me.SqlInsertCommand13
        Me.dbTeam.SelectCommand = Me.SqlSelectCommand13
        Me.dbTeam.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "team", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("projectcode", "projectcode"), New System.Data.Common.DataColumnMapping("projectmember", "projectmember"), New System.Data.Common.DataColumnMapping("role", "role"), New System.Data.Common.DataColumnMapping("cost", "cost"), New System.Data.Common.DataColumnMapping("reportedto", "reportedto"), New System.Data.Common.DataColumnMapping("emailaddress", "emailaddress"), New System.Data.Common.DataColumnMapping("officetel", "officetel"), New System.Data.Common.DataColumnMapping("mobileno", "mobileno"), New System.Data.Common.DataColumnMapping("chargescheme", "chargescheme")})})

    End Sub

#End Region

End Class
