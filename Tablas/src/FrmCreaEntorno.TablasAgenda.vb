' Builds the appointment schema on the SQL Server database named by the connection string passed
' to CreaTablasAgenda: three tables, then four stored procedures that update, delete, read and
' insert appointment rows. Every statement runs in order on one open connection, and each success
' advances Form1's progress bar by one. The first failure stops the sequence, shows the message
' and leaves the objects already created in place.
Imports System.Data.SqlClient
Partial Public Class FrmCreaEntorno
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Servidor is used as a full connection string, not just a server name. Nothing is dropped
    ''' first, so on a second run the first CREATE TABLE fails and no later step runs.
    ''' </summary>
    Sub CreaTablasAgenda(ByVal Servidor As String)
        Dim Fin As Integer
        Dim cmd As SqlCommand
        Dim i As Integer = 0

        Form1.ProgressBar1.Visible = True
        Form1.ProgressBar1.Value = 0

        Fin = 5
        Dim cn As SqlConnection = Nothing
        Try
            cn = New SqlConnection(Servidor)

            ' A newly built SqlConnection starts Closed, so this check always leads to Open.
            If cn.State = ConnectionState.Closed Then
                cn.Open()
            End If

            i = i + 1
            ' END is a reserved word in T-SQL, so the [End] column must stay bracketed here and in
            ' every procedure below. Rows inserted without BackgroundId get 1 from the named
            ' default.
            cmd = New SqlCommand("CREATE TABLE [dbo].[Appointments](" _
                            + "[ID] [int] IDENTITY(1,1) NOT NULL," _
                            + "[Summary] [nvarchar](255) NOT NULL," _
                            + "[Start] [datetime] NOT NULL," _
                            + "[End] [datetime] NOT NULL," _
                            + "[RecurrenceRule] [nvarchar](1024) NULL," _
                            + "[MasterEventId] [int] NULL," _
                            + "[Location] [nvarchar](255) NULL," _
                            + "[Description] [ntext] NULL," _
                            + "[BackgroundId] [int] NOT NULL CONSTRAINT [DF_Appointments_BackgroundId]  DEFAULT ((1))," _
                            + "CONSTRAINT [PK_Appointments] PRIMARY KEY CLUSTERED " _
                            + "([ID] ASC)) " _
                            , cn)
            cmd.ExecuteNonQuery()
            cmd = Nothing
            Form1.ProgressBar1.Value = i

            i = i + 1
            ' The composite primary key lets an appointment and a resource be linked at most once.
            ' A second insert of the same pair is rejected.
            cmd = New SqlCommand("CREATE TABLE [dbo].[AppointmentsResources](" _
                                + "[AppointmentID] [int] NOT NULL," _
                                + "[ResourceID] [int] NOT NULL," _
                                + "CONSTRAINT [PK_AppointmentsResources] PRIMARY KEY CLUSTERED " _
                                + "([AppointmentID] ASC," _
                                + "	[ResourceID] ASC))" _
                                , cn)
            cmd.ExecuteNonQuery()
            cmd = Nothing
            Form1.ProgressBar1.Value = i

            i = i + 1
            cmd = New SqlCommand("CREATE TABLE [dbo].[Resources](" _
                                + "[ID] [int] IDENTITY(1,1) NOT NULL," _
                                + "[Name] [nvarchar](255) NOT NULL," _
                                + "[Image] [binary](4000) NULL," _
                                + "CONSTRAINT [PK_Resources] PRIMARY KEY CLUSTERED " _
                                + "([ID] ASC))" _
                                , cn)
            cmd.ExecuteNonQuery()
            cmd = Nothing
            Form1.ProgressBar1.Value = i

            i = i + 1
            ' CREATE PROCEDURE must be the only statement in its batch, which is why each
            ' procedure gets its own SqlCommand. The update overwrites every column of the
            ' matching ID. A parameter the caller omits writes its default: 0, an empty string, or
            ' 1900-01-01 for datetime, since '' converts to that date. RETURN @@ROWCOUNT gives 1
            ' if the ID was found and 0 if not.
            cmd = New SqlCommand("CREATE PROCEDURE  Appointments_ActualizaCita" _
              + "(@ID int = 0," _
              + "@Summary nvarchar(255) = ''," _
              + "@Start datetime = ''," _
              + "@End datetime = ''," _
              + "@RecurrenceRule nvarchar(1024) = ''," _
              + "@MasterEventId int = 0," _
              + "@Location nvarchar(255) = ''," _
              + "@Description ntext = ''," _
              + "@BackgroundId int = 0)" _
              + " WITH ENCRYPTION AS SET NOCOUNT ON  UPDATE Appointments SET Summary=@Summary," _
              + "Start=@Start,[End]=@End,RecurrenceRule=@RecurrenceRule,MasterEventId=@MasterEventId," _
              + "Location=@Location,Description=@Description,BackgroundId=@BackgroundId" _
              + "	 WHERE id= @ID" _
              + " RETURN @@ROWCOUNT" _
               , cn)
            cmd.ExecuteNonQuery()
            cmd = Nothing
            Form1.ProgressBar1.Value = i

            i = i + 1
            ' This removes every appointment sharing the given MasterEventId, not a single row.
            ' Rows whose MasterEventId is NULL never match, even with the default of 0.
            cmd = New SqlCommand("CREATE PROCEDURE  Appointments_BorraCitas" _
                + "(@MasterEventId int = 0)" _
                + " WITH ENCRYPTION AS SET NOCOUNT ON" _
                + " DELETE FROM Appointments WHERE MasterEventId=@MasterEventId" _
                + " RETURN @@ROWCOUNT" _
               , cn)
            cmd.ExecuteNonQuery()
            cmd = Nothing
            Form1.ProgressBar1.Value = i

            i = i + 1
            cmd = New SqlCommand("CREATE PROCEDURE  Appointments_LeeCitas" _
                + "(@MasterEventId int = 0)" _
                + " WITH ENCRYPTION AS SET NOCOUNT ON" _
                + " SELECT * FROM Appointments WHERE MasterEventId=@MasterEventId" _
                + " RETURN @@ROWCOUNT" _
               , cn)
            cmd.ExecuteNonQuery()
            cmd = Nothing
            Form1.ProgressBar1.Value = i

            i = i + 1
            ' ID is filled by the IDENTITY column, and RETURN SCOPE_IDENTITY() hands the new value
            ' back as the procedure's return code.
            cmd = New SqlCommand("CREATE PROCEDURE  Appointments_NuevaCita" _
              + "(@ID int = 0," _
              + "@Summary nvarchar(255) = ''," _
              + "@Start datetime = ''," _
              + "@End datetime = ''," _
              + "@RecurrenceRule nvarchar(1024) = ''," _
              + "@MasterEventId int = 0," _
              + "@Location nvarchar(255) = ''," _
              + "@Description ntext = ''," _
              + "@BackgroundId int = 0)" _
              + " WITH ENCRYPTION AS SET NOCOUNT ON" _
              + " Insert INTO Appointments (Summary,Start,[End],RecurrenceRule,MasterEventId,Location," _
              + "Description,BackgroundId) VALUES (" _
              + "@Summary," _
              + "@Start," _
              + "@End," _
              + "@RecurrenceRule," _
              + "@MasterEventId," _
              + "@Location," _
              + "@Description," _
              + "@BackgroundId" _
              + ") RETURN SCOPE_IDENTITY()", cn)
            cmd.ExecuteNonQuery()
            cmd = Nothing
            Form1.ProgressBar1.Value = i

            ' This closes the connection on the success path. The Finally block covers the case
            ' where a command throws partway through.
            If cn.State = ConnectionState.Open Then
                cn.Close()
            End If
        Catch ex As Exception
            ' The exception is only shown, not rethrown, so the caller cannot tell whether all
            ' seven steps ran.
            System.Windows.Forms.MessageBox.Show(ex.Message)
        Finally
            If cn IsNot Nothing AndAlso cn.State = ConnectionState.Open Then cn.Close()
        End Try

        ' The progress bar is hidden whether or not the steps succeeded, because the Catch never
        ' leaves the method early.
        Form1.ProgressBar1.Visible = False

    End Sub
End Class
