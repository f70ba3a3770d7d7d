' Brings a SQL Server database schema and its seed data up to the newest storage version, one
' numbered step at a time. Execute reads the stored version number through XmlConfigDataManager,
' runs each UpgradeToVersionN step whose number is above it in rising order, and writes the
' reached number back once at the end. Each step builds T-SQL text and sends it through
' ExecuteQuery, ExecuteScript, AddColumn and the other private helpers, all on the
' IServiceTransaction and IDBProvider passed into Execute. A few steps work through
' SqlBadgeSettingsManager, a GDPR settings service or the shared VisitorScreen object instead.
' Later steps rename, drop, fill or read columns that earlier steps create, so the steps depend on
' running in exactly this order.
#Region "Imports"

Imports System.IO
Imports System.Reflection
Imports Alnovik.Provider.GenericSql
Imports SolveZo.BusinessObjects
Imports Alnovik.BusinessServices
Imports SolveZo.BusinessServices
Imports System.Xml

#End Region

''' <summary>
''' Apart from the shared VisitorScreen field, the class keeps no state between calls; every step
''' gets the transaction and provider as arguments, so one instance can run Execute against any
''' database it is given.
''' </summary>
Public Class DatabaseVersionManager

#Region "Constants"

    ''' <summary>
    ''' Config key under which the storage version number is read and written; Execute passes it to
    ''' both GetConfigVersion and SetConfigVersion, so changing it points Execute at a different
    ''' stored value and changes which steps count as already done.
    ''' </summary>
    Private Const STORAGEVERSION_ID As String = "storageversion"

#End Region

#Region "Public methods"

    ''' <summary>
    ''' One settings object shared by every instance of this class, since it is Shared and public.
    ''' UpgradeToVersion64 copies values from the stored global settings XML into it, and those
    ''' values stay in it after Execute returns.
    ''' </summary>
    Public Shared VisitorScreen As New LocationVisitorScreenSettings

    ''' <summary>
    ''' Runs the pending steps in rising order. Each block fires only while version is below its
    ''' number: it runs its step, sets updated and moves version up, so the next block sees the new
    ''' value. Example: a stored version of 120 runs steps 121, 122, 124, 125, 126, 127, 129 and on
    ''' up to 139, then stores 139, while a stored 139 or higher runs nothing. If a step throws, the
    ''' exception leaves Execute before SetConfigVersion, so the stored number is not advanced.
    ''' </summary>
    Public Sub Execute(ByVal xmlMan As XmlConfigDataManager, ByVal tran As IServiceTransaction, ByVal provider As IDBProvider)
        ' The number read here is the last step an earlier run completed. The same tran and
        ' provider are handed unchanged to every step and to the final write.
        Dim version As Integer = xmlMan.GetConfigVersion(STORAGEVERSION_ID, tran, provider)
        ' Stays False when no block runs, which keeps an up-to-date database from getting a config
        ' write on every call.
        Dim updated As Boolean = False

        ' A value below 1 means no step has run yet, so every step from 1 on is applied.
        If version < 1 Then
            UpgradeToVersion1(tran, provider)
            updated = True
            version = 1
        End If
        If version < 2 Then
            UpgradeToVersion2(tran, provider)
            updated = True
            version = 2
        End If
        If version < 3 Then
            UpgradeToVersion3(tran, provider)
            updated = True
            version = 3
        End If
        ' No step is tied to 4. This block leaves version as it is, and the block for 5 then
        ' applies step 5 to any database below 5.
        If version < 4 Then
        End If
        If version < 5 Then
            UpgradeToVersion5(tran, provider)
            updated = True
            version = 5
        End If
        If version < 6 Then
            UpgradeToVersion6(tran, provider)
            updated = True
            version = 6
        End If

        ' The checks go from 6 straight to 8, so a database stored at 6 or 7 runs step 8 next and
        ' ends up at 8.
        If version < 8 Then
            UpgradeToVersion8(tran, provider)
            updated = True
            version = 8
        End If

        If version < 9 Then
            UpgradeToVersion9(tran, provider)
            updated = True
            version = 9
        End If

        If version < 10 Then
            UpgradeToVersion10(tran, provider)
            updated = True
            version = 10
        End If

        If version < 11 Then
            UpgradeToVersion11(tran, provider)
            updated = True
            version = 11
        End If

        If version < 12 Then
            UpgradeToVersion12(tran, provider)
            updated = True
            version = 12
        End If

        If version < 13 Then
            UpgradeToVersion13(tran, provider)
            updated = True
            version = 13
        End If

        If version < 14 Then
            UpgradeToVersion14(tran, provider)
            updated = True
            version = 14
        End If

        If version < 15 Then
            UpgradeToVersion15(tran, provider)
            updated = True
            version = 15
        End If

        If version < 16 Then
            UpgradeToVersion16(tran, provider)
            updated = True
            version = 16
        End If

        If version < 17 Then
            UpgradeToVersion17(tran, provider)
            updated = True
            version = 17
        End If

        If version < 18 Then
            UpgradeToVersion18(tran, provider)
            updated = True
            version = 18
        End If

        If version < 19 Then
            UpgradeToVersion19(tran, provider)
            updated = True
            version = 19
        End If

        If version < 20 Then
            UpgradeToVersion20(tran, provider)
            updated = True
            version = 20
        End If

        If version < 21 Then
            UpgradeToVersion21(tran, provider)
            updated = True
            version = 21
        End If

        ' Step 21 is tried once more before step 22, and any exception from it is discarded. A
        ' database that already has the columns from step 21, where the repeated ALTER TABLE
        ' fails, still goes on to step 22.
        If version < 22 Then
            Try
                UpgradeToVersion21(tran, provider)
            Catch ex As Exception

            End Try

            ' Runs after the repeated step 21, so the Building, Room, MeetingName and BookedBy
            ' columns exist before badge fields mapped to them are registered.
            UpgradeToVersion22(tran, provider)
            updated = True
            version = 22
        End If

        If version < 23 Then
            UpgradeToVersion23(tran, provider)
            updated = True
            version = 23
        End If

        If version < 24 Then
            UpgradeToVersion24(tran, provider)
            updated = True
            version = 24
        End If

        If version < 25 Then
            UpgradeToVersion25(tran, provider)
            updated = True
            version = 25
        End If

        If version < 26 Then
            UpgradeToVersion26(tran, provider)
            updated = True
            version = 26
        End If

        If version < 27 Then
            UpgradeToVersion27(tran, provider)
            updated = True
            version = 27
        End If

        If version < 28 Then
            UpgradeToVersion28(tran, provider)
            updated = True
            version = 28
        End If

        If version < 29 Then
            UpgradeToVersion29(tran, provider)
            updated = True
            version = 29
        End If

        If version < 30 Then
            UpgradeToVersion30(tran, provider)
            updated = True
            version = 30
        End If

        If version < 31 Then
            UpgradeToVersion31(tran, provider)
            updated = True
            version = 31
        End If

        If version < 32 Then
            UpgradeToVersion32(tran, provider)
            updated = True
            version = 32
        End If

        If version < 33 Then
            UpgradeToVersion33(tran, provider)
            updated = True
            version = 33
        End If

        If version < 34 Then
            UpgradeToVersion34(tran, provider)
            updated = True
            version = 34
        End If

        If version < 35 Then
            UpgradeToVersion35(tran, provider)
            updated = True
            version = 35
        End If


        If version < 36 Then
            UpgradeToVersion36(tran, provider)
            updated = True
            version = 36
        End If


        If version < 37 Then
            UpgradeToVersion37(tran, provider)
            updated = True
            version = 37
        End If

        If version < 38 Then
            UpgradeToVersion38(tran, provider)
            updated = True
            version = 38
        End If

        ' No step is tied to 39. Version stays unchanged here, and the block for 40 applies the
        ' next step.
        If version < 39 Then
        End If

        If version < 40 Then
            UpgradeToVersion40(tran, provider)
            updated = True
            version = 40
        End If

        If version < 41 Then
            UpgradeToVersion41(tran, provider)
            updated = True
            version = 41
        End If

        If version < 42 Then
            UpgradeToVersion42(tran, provider)
            updated = True
            version = 42
        End If

        If version < 43 Then
            UpgradeToVersion43(tran, provider)
            updated = True
            version = 43
        End If

        If version < 44 Then
            UpgradeToVersion44(tran, provider)
            updated = True
            version = 44
        End If

        If version < 45 Then
            UpgradeToVersion45(tran, provider)
            updated = True
            version = 45
        End If

        If version < 46 Then
            UpgradeToVersion46(tran, provider)
            updated = True
            version = 46
        End If

        If version < 47 Then
            UpgradeToVersion47(tran, provider)
            updated = True
            version = 47
        End If

        If version < 48 Then
            UpgradeToVersion48(tran, provider)
            updated = True
            version = 48
        End If

        If version < 49 Then
            UpgradeToVersion49(tran, provider)
            updated = True
            version = 49
        End If

        If version < 50 Then
            UpgradeToVersion50(tran, provider)
            updated = True
            version = 50
        End If

        If version < 51 Then
            UpgradeToVersion51(tran, provider)
            updated = True
            version = 51
        End If

        If version < 52 Then
            UpgradeToVersion52(tran, provider)
            updated = True
            version = 52
        End If

        If version < 53 Then
            UpgradeToVersion53(tran, provider)
            updated = True
            version = 53
        End If

        If version < 54 Then
            UpgradeToVersion54(tran, provider)
            updated = True
            version = 54
        End If

        If version < 55 Then
            UpgradeToVersion55(tran, provider)
            updated = True
            version = 55
        End If

        If version < 56 Then
            UpgradeToVersion56(tran, provider)
            updated = True
            version = 56
        End If

        If version < 57 Then
            UpgradeToVersion57(tran, provider)
            updated = True
            version = 57
        End If


        If version < 58 Then
            UpgradeToVersion58(tran, provider)
            updated = True
            version = 58
        End If


        If version < 59 Then
            UpgradeToVersion59(tran, provider)
            updated = True
            version = 59
        End If

        If version < 60 Then
            UpgradeToVersion60(tran, provider)
            updated = True
            version = 60
        End If

        If version < 61 Then
            UpgradeToVersion61(tran, provider)
            updated = True
            version = 61
        End If

        If version < 62 Then
            UpgradeToVersion62(tran, provider)
            updated = True
            version = 62
        End If

        If version < 63 Then
            UpgradeToVersion63(tran, provider)
            updated = True
            version = 63
        End If

        If version < 64 Then
            UpgradeToVersion64(tran, provider)
            updated = True
            version = 64
        End If

        If version < 65 Then
            UpgradeToVersion65(tran, provider)
            updated = True
            version = 65
        End If

        If version < 66 Then
            UpgradeToVersion66(tran, provider)
            updated = True
            version = 66
        End If

        If version < 67 Then
            UpgradeToVersion67(tran, provider)
            updated = True
            version = 67
        End If

        If version < 68 Then
            UpgradeToVersion68(tran, provider)
            updated = True
            version = 68
        End If

        If version < 69 Then
            UpgradeToVersion69(tran, provider)
            updated = True
            version = 69
        End If

        If version < 70 Then
            UpgradeToVersion70(tran, provider)
            updated = True
            version = 70
        End If

        If version < 71 Then
            UpgradeToVersion71(tran, provider)
            updated = True
            version = 71
        End If

        If version < 72 Then
            UpgradeToVersion72(tran, provider)
            updated = True
            version = 72
        End If

        If version < 73 Then
            UpgradeToVersion73(tran, provider)
            updated = True
            version = 73
        End If

        If version < 74 Then
            UpgradeToVersion74(tran, provider)
            updated = True
            version = 74
        End If

        If version < 75 Then
            UpgradeToVersion75(tran, provider)
            updated = True
            version = 75
        End If

        If version < 76 Then
            UpgradeToVersion76(tran, provider)
            updated = True
            version = 76
        End If

        If version < 77 Then
            UpgradeToVersion77(tran, provider)
            updated = True
            version = 77
        End If

        If version < 78 Then
            UpgradeToVersion78(tran, provider)
            updated = True
            version = 78
        End If

        If version < 79 Then
            UpgradeToVersion79(tran, provider)
            updated = True
            version = 79
        End If

        If version < 80 Then
            UpgradeToVersion80(tran, provider)
            updated = True
            version = 80
        End If

        If version < 81 Then
            UpgradeToVersion81(tran, provider)
            updated = True
            version = 81
        End If

        If version < 82 Then
            UpgradeToVersion82(tran, provider)
            updated = True
            version = 82
        End If

        If version < 83 Then
            UpgradeToVersion83(tran, provider)
            updated = True
            version = 83
        End If

        If version < 84 Then
            UpgradeToVersion84(tran, provider)
            updated = True
            version = 84
        End If

        If version < 85 Then
            UpgradeToVersion85(tran, provider)
            updated = True
            version = 85
        End If

        If version < 86 Then
            UpgradeToVersion86(tran, provider)
            updated = True
            version = 86
        End If

        If version < 87 Then
            UpgradeToVersion87(tran, provider)
            updated = True
            version = 87
        End If

        If version < 88 Then
            UpgradeToVersion88(tran, provider)
            updated = True
            version = 88
        End If

        If version < 89 Then
            UpgradeToVersion89(tran, provider)
            updated = True
            version = 89
        End If

        If version < 90 Then
            UpgradeToVersion90(tran, provider)
            ' Step 65 runs again right after step 90. It seeds the default groups and rights only
            ' when the [group] table is empty, so on a database that already has groups this
            ' second call inserts nothing.
            UpgradeToVersion65(tran, provider)
            updated = True
            version = 90
        End If

        If version < 91 Then
            UpgradeToVersion91(tran, provider)
            updated = True
            version = 91
        End If

        If version < 92 Then
            UpgradeToVersion92(tran, provider)
            updated = True
            version = 92
        End If

        If version < 93 Then
            UpgradeToVersion93(tran, provider)
            updated = True
            version = 93
        End If

        If version < 94 Then
            UpgradeToVersion94(tran, provider)
            updated = True
            version = 94
        End If

        If version < 95 Then
            UpgradeToVersion95(tran, provider)
            updated = True
            version = 95
        End If

        If version < 96 Then
            UpgradeToVersion96(tran, provider)
            updated = True
            version = 96
        End If

        If version < 97 Then
            UpgradeToVersion97(tran, provider)
            updated = True
            version = 97
        End If

        If version < 98 Then
            UpgradeToVersion98(tran, provider)
            updated = True
            version = 98
        End If

        If version < 99 Then
            UpgradeToVersion99(tran, provider)
            updated = True
            version = 99
        End If


        If version < 100 Then
            UpgradeToVersion100(tran, provider)
            updated = True
            version = 100
        End If

        If version < 101 Then
            UpgradeToVersion101(tran, provider)
            updated = True
            version = 101
        End If

        If version < 102 Then
            UpgradeToVersion102(tran, provider)
            updated = True
            version = 102
        End If

        If version < 103 Then
            UpgradeToVersion103(tran, provider)
            updated = True
            version = 103
        End If


        If version < 104 Then
            UpgradeToVersion104(tran, provider)
            updated = True
            version = 104
        End If

        If version < 105 Then
            UpgradeToVersion105(tran, provider)
            updated = True
            version = 105
        End If


        If version < 106 Then
            UpgradeToVersion106(tran, provider)
            updated = True
            version = 106
        End If


        If version < 107 Then
            UpgradeToVersion107(tran, provider)
            updated = True
            version = 107
        End If

        If version < 108 Then
            UpgradeToVersion108(tran, provider)
            updated = True
            version = 108
        End If


        If version < 109 Then
            UpgradeToVersion109(tran, provider)
            updated = True
            version = 109
        End If


        If version < 110 Then
            UpgradeToVersion110(tran, provider)
            updated = True
            version = 110
        End If


        If version < 111 Then
            UpgradeToVersion111(tran, provider)
            updated = True
            version = 111
        End If


        If version < 112 Then
            UpgradeToVersion112(tran, provider)
            updated = True
            version = 112
        End If

        If version < 113 Then
            UpgradeToVersion113(tran, provider)
            updated = True
            version = 113
        End If

        If version < 114 Then
            UpgradeToVersion114(tran, provider)
            updated = True
            version = 114
        End If

        If version < 115 Then
            UpgradeToVersion115(tran, provider)
            updated = True
            version = 115
        End If

        If version < 116 Then
            UpgradeToVersion116(tran, provider)
            updated = True
            version = 116
        End If

        If version < 117 Then
            UpgradeToVersion117(tran, provider)
            updated = True
            version = 117
        End If

        If version < 118 Then
            UpgradeToVersion118(tran, provider)
            updated = True
            version = 118
        End If

        If version < 119 Then
            UpgradeToVersion119(tran, provider)
            updated = True
            version = 119
        End If


        If version < 120 Then
            UpgradeToVersion120(tran, provider)
            updated = True
            version = 120
        End If


        If version < 121 Then
            UpgradeToVersion121(tran, provider)
            updated = True
            version = 121
        End If


        If version < 122 Then
            UpgradeToVersion122(tran, provider)
            updated = True
            version = 122
        End If
        ' The checks jump from 122 to 124, so a database at 122 or 123 runs step 124 next.
        If version < 124 Then
            UpgradeToVersion124(tran, provider)
            updated = True
            version = 124
        End If

        If version < 125 Then
            UpgradeToVersion125(tran, provider)
            updated = True
            version = 125
        End If


        If version < 126 Then
            UpgradeToVersion126(tran, provider)
            updated = True
            version = 126
        End If
        If version < 127 Then
            UpgradeToVersion127(tran, provider)
            updated = True
            version = 127
        End If

        ' The checks jump from 127 to 129, so a database at 127 or 128 runs step 129 next.
        If version < 129 Then
            UpgradeToVersion129(tran, provider)
            updated = True
            version = 129
        End If
        If version < 130 Then
            UpgradeToVersion130(tran, provider)
            updated = True
            version = 130
        End If
        If version < 131 Then
            UpgradeToVersion131(tran, provider)
            updated = True
            version = 131
        End If
        If version < 132 Then
            UpgradeToVersion132(tran, provider)
            updated = True
            version = 132
        End If
        If version < 133 Then
            UpgradeToVersion133(tran, provider)
            updated = True
            version = 133
        End If
        If version < 134 Then
            UpgradeToVersion134(tran, provider)
            updated = True
            version = 134
        End If

        If version < 135 Then
            UpgradeToVersion135(tran, provider)
            updated = True
            version = 135
        End If


        If version < 136 Then
            UpgradeToVersion136(tran, provider)
            updated = True
            version = 136
        End If


        If version < 137 Then
            UpgradeToVersion137(tran, provider)
            updated = True
            version = 137
        End If


        If version < 138 Then
            UpgradeToVersion138(tran, provider)
            updated = True
            version = 138
        End If

        If version < 139 Then
            UpgradeToVersion139(tran, provider)
            updated = True
            version = 139
        End If

        ' Writes the reached number only after every pending step has returned, on the same
        ' transaction. The number written is that of the last block that ran, e.g. 139 when the
        ' chain ran to the end.
        If updated Then
            xmlMan.SetConfigVersion(version, STORAGEVERSION_ID, tran, provider)
        End If

    End Sub


#End Region

#Region "Private methods"

    ''' <summary>
    ''' Adds out-source, action-time and onhold columns to visitoccasion and moves starttime into
    ''' the new starttime2 column. The commands must run in the listed order: starttime2 has to
    ''' exist before it is filled, starttime must be copied before it is dropped, and the
    ''' action-time copy reads starttime2 because starttime is gone by then.
    ''' </summary>
    Private Sub UpgradeToVersion1(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)

        ' Every new column is NULL-able, so the ALTER succeeds on a table that already has rows;
        ' the UPDATE statements below then fill them.
        Dim alterTab As String = "ALTER TABLE visitoccasion ADD outsourceid nvarchar(20) NULL, outsourceusername nvarchar(50) NULL, outsourcecomputername nvarchar(50) NULL, sourceactiontime datetime NULL, outsourceactiontime datetime NULL,  onhold smallint NULL, starttime2 datetime NULL"

        ' Copies each row's start time into starttime2 while the old column still exists.
        Dim query As String = "UPDATE visitoccasion SET starttime2 = starttime"
        ' Drops the old column once its values are safe in starttime2; any later statement must
        ' use starttime2.
        Dim drop_query As String = "ALTER TABLE visitoccasion DROP COLUMN starttime"
        ' Existing visits get their start as the source action time and their end time as the
        ' out-source action time.
        Dim act As String = "UPDATE visitoccasion SET sourceactiontime = starttime2 , outsourceactiontime = endtime"
        Dim sourcetype As SolveZo.BusinessObjects.VisitOccasion.SourceType = SolveZo.BusinessObjects.VisitOccasion.SourceType.Web
        ' ToString on the enum gives its member name, so SourceType.Web becomes web after ToLower,
        ' and the single quotes turn it into the SQL string literal 'web'.
        Dim sourceTypeString As String = "'" & sourcetype.ToString.ToLower & "'"
        ' Marks every existing visit as coming in and going out through the same source, e.g. SET
        ' sourceid = 'web' , outsourceid = 'web', with no WHERE clause.
        Dim sourceID As String = "UPDATE visitoccasion SET sourceid = " & sourceTypeString & " , outsourceid = " & sourceTypeString
        ' Sets onhold to 0 on every row, so that step 17, which filters on onhold = 0 and onhold =
        ' 1, meets no NULL values from these older rows.
        Dim onhold As String = "UPDATE visitoccasion SET onhold = 0"

        ExecuteQuery(alterTab, tran, SprovMan)
        ExecuteQuery(query, tran, SprovMan)
        ExecuteQuery(drop_query, tran, SprovMan)
        ExecuteQuery(act, tran, SprovMan)
        ExecuteQuery(sourceID, tran, SprovMan)
        ExecuteQuery(onhold, tran, SprovMan)

    End Sub

    ''' <summary>
    ''' Adds company, unique id and status columns to host. hostStatus is later set to '1' on every
    ''' row by step 36.
    ''' </summary>
    Private Sub UpgradeToVersion2(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)

        Dim alterTab As String = "ALTER TABLE  host ADD Company nvarchar(100), uniquehostid bigint NULL ,hostStatus nvarchar(20)"
        ExecuteQuery(alterTab, tran, SprovMan)

    End Sub

    ''' <summary>
    ''' Creates the survey tables, runs the setup script file deployed next to the assembly, then
    ''' adds survey-related columns to visitoccasion and survey.
    ''' </summary>
    Private Sub UpgradeToVersion3(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)

        Dim questionTable As String = "CREATE TABLE question ([id] [bigint] IDENTITY(1,1) NOT NULL,[questiontype] [nvarchar](256) NULL,[questionname] [nvarchar](256) NULL,[questiontext] [ntext] NULL,[questionchoices] [ntext] NULL,[questionanswer] [ntext] NULL,[questionindex] [int] NULL,PRIMARY KEY ([id]))"
        ExecuteQuery(questionTable, tran, SprovMan)

        ' survey gets a NOT NULL surveystatus; step 9 later renames its Swedish values to Active
        ' and Inactive.
        Dim surveyTable As String = "CREATE TABLE survey ([id] [bigint] IDENTITY(1,1) NOT NULL,[surveyname] [nvarchar](256) NULL,[surveystatus] [nvarchar](20) NOT NULL,[surveycreateddate] [datetime] NULL,[customerintrotext] [ntext] NULL,[customerfeedbacktext] [ntext] NULL,[customerfailuretext] [ntext] NULL,[surveyfailureaction] [int] NULL,PRIMARY KEY ([id]))"
        ExecuteQuery(surveyTable, tran, SprovMan)

        ' surveytoquestions links a survey to its questions by surveyid and questionid, with
        ' questionorder giving their order; all three key columns have bigint IDENTITY ids.
        Dim surveytoquestions As String = "CREATE TABLE [surveytoquestions]([Id] [bigint] IDENTITY(1,1) NOT NULL,[surveyid] [bigint] NULL,[questionid] [bigint] NULL,[questionorder] [bigint] NULL,PRIMARY KEY ([id]))"
        ExecuteQuery(surveytoquestions, tran, SprovMan)

        'execute update script
        Dim updateScriptFile As String = System.Reflection.Assembly.GetExecutingAssembly().Location
        ' The script file is looked for in the folder of the running assembly, so it must be
        ' deployed next to it.
        updateScriptFile = Path.GetDirectoryName(updateScriptFile)
        updateScriptFile = Path.Combine(updateScriptFile, "SolveZo.Provider.GenericSql.UpdateSetup.dat")

        Dim scripts As String = String.Empty
        ' FileMode.Open throws when the file is absent, which stops this step and with it Execute
        ' before the version is written.
        Using fileStream As New FileStream(updateScriptFile, FileMode.Open, FileAccess.Read)
            ' Encoding.Default decodes the file with the runtime's default encoding, so non-ASCII
            ' text in the script depends on the file being saved in that encoding.
            Dim reader As StreamReader = New StreamReader(fileStream, System.Text.Encoding.Default)
            scripts = reader.ReadToEnd
        End Using
        scripts = scripts.Replace("/*EXECUTE*/", "¤")
        Dim scriptParts() As String = scripts.Split("¤"c)
        For Each cmd As String In scriptParts
            ' Tabs and, on the next line, line breaks become spaces, so each command is sent as
            ' one line. A -- line comment inside a command would therefore comment out everything
            ' after it in that command.
            cmd = cmd.Replace(vbTab, " ")
            cmd = cmd.Replace(Environment.NewLine, " ")
            cmd = cmd.Trim
            ' Parts that are empty after trimming, such as text before the first marker or after
            ' the last, are skipped.
            If (cmd <> String.Empty) Then
                ExecuteQuery(cmd, tran, SprovMan)
            End If
        Next


        ' onlunch is NOT NULL with a default of 0, which gives existing rows 0; the server names
        ' this default constraint itself, which is why step 17 has to look the name up before
        ' dropping the column.
        Dim alterVisitOccasionTable As String = "ALTER TABLE visitoccasion ADD onlunch smallint NOT NULL DEFAULT ((0)), preebookvisitdate datetime, surveyfailuretext ntext"
        ExecuteQuery(alterVisitOccasionTable, tran, SprovMan)

        ' customerfailurebadgetext on survey pairs with surveyfailurebadgetext added to
        ' visitoccasion next.
        Dim alterSurveyTab As String = "ALTER TABLE  survey ADD customerfailurebadgetext nvarchar(300)"
        ExecuteQuery(alterSurveyTab, tran, SprovMan)

        Dim alterVisitOccasionTableFailure As String = "ALTER TABLE  visitoccasion ADD surveyfailurebadgetext nvarchar(300)"
        ExecuteQuery(alterVisitOccasionTableFailure, tran, SprovMan)

    End Sub

    ''' <summary>
    ''' Adds a cellphone column to host; step 6 then registers host.cellphone as a badge field.
    ''' </summary>
    Private Sub UpgradeToVersion5(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)

        Dim alterTab As String = "ALTER TABLE  host ADD cellphone nvarchar(100) "
        ExecuteQuery(alterTab, tran, SprovMan)

    End Sub

    ''' <summary>
    ''' Registers host fields as badge drag-and-drop columns. Each DragDropColumn gets an English
    ''' name, the type label, a database mapping and a Swedish name; the third argument is what
    ''' steps 30 and 31 later match as DBColumnMapping and the fourth is what step 30 sets as
    ''' SwedishDisplayName.
    ''' </summary>
    Private Sub UpgradeToVersion6(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)

        Dim manager As New SqlBadgeSettingsManager(SprovMan)
        Dim list As BadgeColumnSettingsList = New BadgeColumnSettingsList

        Dim d As DragDropColumn = New DragDropColumn("Host Cellphone", "label", "host.cellphone", "Värdens mobiltelefon")
        list.Add(d)

        Dim d2 As DragDropColumn = New DragDropColumn("Host Phone", "label", "host.phone", "Värdens telefon")
        list.Add(d2)

        Dim d3 As DragDropColumn = New DragDropColumn("Host Email", "label", "host.email", "Värdens email")
        list.Add(d3)

        Dim d4 As DragDropColumn = New DragDropColumn("Host Department", "label", "host.department", "Värdens avdelning")
        list.Add(d4)

        Dim d5 As DragDropColumn = New DragDropColumn("Host Company", "label", "host.Company", "Värdens företag")
        list.Add(d5)

        Dim d6 As DragDropColumn = New DragDropColumn("Host Location", "label", "host.location", "Värdens placering")
        list.Add(d6)

        ' Stores the whole list through SqlBadgeSettingsManager, using the upgrade's transaction.
        manager.SetDragDropColumns(tran, list)
    End Sub

    ''' <summary>
    ''' Has no statements; the block in Execute still moves version to 8 after calling it.
    ''' </summary>
    Private Sub UpgradeToVersion8(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)

    End Sub

    ''' <summary>
    ''' Translates survey status values stored in Swedish into the English values Active and
    ''' Inactive. Rows with any other status are left as they are.
    ''' </summary>
    Private Sub UpgradeToVersion9(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)

        Dim updateInfo As String = "UPDATE survey SET surveystatus = 'Active' WHERE surveystatus = 'Aktiv' "
        ExecuteQuery(updateInfo, tran, SprovMan)

        Dim updateStatus As String = "UPDATE survey SET surveystatus = 'Inactive' WHERE surveystatus = 'Inaktiv' "
        ExecuteQuery(updateStatus, tran, SprovMan)

    End Sub

    ''' <summary>
    ''' Gives visitor the same contact columns host already has, with description as text rather
    ''' than nvarchar. The onvisitorlongtime column added to visitoccasion here is dropped again by
    ''' step 16.
    ''' </summary>
    Private Sub UpgradeToVersion10(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)

        Dim alterTab As String = "ALTER TABLE  visitor ADD email nvarchar(100) NULL, phone nvarchar(100) NULL, department nvarchar(100) NULL, location nvarchar(100) NULL, cellphone nvarchar(100) NULL, description text NULL "
        ExecuteQuery(alterTab, tran, SprovMan)

        Dim alterVisitOccasionTable As String = "ALTER TABLE  visitoccasion ADD onvisitorlongtime smallint NULL"
        ExecuteQuery(alterVisitOccasionTable, tran, SprovMan)

    End Sub

    ''' <summary>
    ''' Registers the visitor contact columns added by step 10 as badge fields, mapping each to
    ''' visitor.&lt;column&gt;.
    ''' </summary>
    Private Sub UpgradeToVersion11(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)

        Dim manager As New SqlBadgeSettingsManager(SprovMan)
        Dim list As BadgeColumnSettingsList = New BadgeColumnSettingsList

        Dim d As DragDropColumn = New DragDropColumn("Visitor Cellphone", "label", "visitor.cellphone", "Besökare mobiltelefon")
        list.Add(d)

        Dim d2 As DragDropColumn = New DragDropColumn("Visitor Phone", "label", "visitor.phone", "Besökare telefon")
        list.Add(d2)

        Dim d3 As DragDropColumn = New DragDropColumn("Visitor Email", "label", "visitor.email", "Besökare email")
        list.Add(d3)

        Dim d4 As DragDropColumn = New DragDropColumn("Visitor Department", "label", "visitor.department", "Besökare avdelning")
        list.Add(d4)

        Dim d5 As DragDropColumn = New DragDropColumn("Visitor Description", "label", "visitor.description", "Besökare beskrivning")
        list.Add(d5)

        Dim d6 As DragDropColumn = New DragDropColumn("Visitor Location", "label", "visitor.location", "Besökare placering")
        list.Add(d6)

        manager.SetDragDropColumns(tran, list)

    End Sub

    ''' <summary>
    ''' Adds visitor.state, which step 16 drops again.
    ''' </summary>
    Private Sub UpgradeToVersion12(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)
        Dim alterTab As String = "ALTER TABLE  visitor ADD state int"
        ExecuteQuery(alterTab, tran, SprovMan)
    End Sub

    ''' <summary>
    ''' Adds visitor.userstate; step 24 later replaces its NULL values with 0.
    ''' </summary>
    Private Sub UpgradeToVersion13(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)

        Dim alterTab As String = "ALTER TABLE  visitor ADD userstate int"
        ExecuteQuery(alterTab, tran, SprovMan)

    End Sub

    ''' <summary>
    ''' Creates visitoccasionhistory with the visit columns known at this point plus
    ''' visitoccasionid, which points back at the source visit. Later steps that add a column to
    ''' visitoccasion mostly add it here as well, so the INSERT ... SELECT copy in step 17 finds
    ''' matching columns on both sides.
    ''' </summary>
    Private Sub UpgradeToVersion14(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)

        Dim alterTab As String = "Create TABLE [dbo].[visitoccasionhistory]([id] [bigint] IDENTITY(1,1) NOT NULL,[visitoccasionid] [bigint] NOT NULL,[visitorid] [bigint] NOT NULL,[onhold] [smallint] NULL,[onlunch] [smallint] NULL,[checkouttype] [smallint] NULL,[hostid] [bigint] NOT NULL,[endtime] [datetime] NULL,[imagesnapshot] [image] NULL,[sourceid] [nvarchar](20) NULL,[sourceusername] [nvarchar](50) NULL,[sourcecomputername] [nvarchar](50) NULL,[udftext1] [nvarchar](50) NULL,[udftext2] [nvarchar](50) NULL,[udftext3] [nvarchar](50) NULL,[udflistvalueid1] [nvarchar](50) NULL,[udflistvalueid2] [nvarchar](50) NULL,[udflistvalueid3] [nvarchar](50) NULL,[outsourceid] [nvarchar](20) NULL,[outsourceusername] [nvarchar](50) NULL,[outsourcecomputername] [nvarchar](50) NULL,[sourceactiontime] [datetime] NULL,[outsourceactiontime] [datetime] NULL,[starttime2] [datetime] NULL,[preebookvisitdate] [datetime] NULL,[surveyfailuretext] [ntext] NULL,[surveyfailurebadgetext] [nvarchar](300) NULL,[onvisitorlongtime] [smallint] NULL)"
        ExecuteQuery(alterTab, tran, SprovMan)
    End Sub

    ''' <summary>
    ''' Adds vaildtotime to both visit tables; steps 17, 19 and 20 fill it for rows that still have
    ''' it NULL.
    ''' </summary>
    Private Sub UpgradeToVersion15(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)


        Dim alterTab As String = "ALTER TABLE  visitoccasion ADD vaildtotime [datetime]"
        ExecuteQuery(alterTab, tran, SprovMan)

        Dim alterTab2 As String = "ALTER TABLE  visitoccasionhistory ADD vaildtotime [datetime]"
        ExecuteQuery(alterTab2, tran, SprovMan)

    End Sub

    ''' <summary>
    ''' Drops columns no longer used. visitoccasion loses onvisitorlongtime and checkouttype,
    ''' history loses onlunch, onvisitorlongtime and checkouttype; visitoccasion keeps onlunch and
    ''' onhold until step 17 has read them.
    ''' </summary>
    Private Sub UpgradeToVersion16(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)
        Dim alterTabe As String = "ALTER TABLE  visitoccasion DROP COLUMN onvisitorlongtime, checkouttype  "
        ExecuteQuery(alterTabe, tran, SprovMan)

        Dim altertabe2 As String = "ALTER TABLE  visitor DROP COLUMN state"
        ExecuteQuery(altertabe2, tran, SprovMan)

        Dim altertable3 As String = "ALTER TABLE  host DROP COLUMN state"
        ExecuteQuery(altertable3, tran, SprovMan)

        Dim altertable4 As String = "ALTER TABLE  visitoccasionhistory DROP COLUMN  onlunch, onvisitorlongtime, checkouttype "
        ExecuteQuery(altertable4, tran, SprovMan)

    End Sub

    ''' <summary>
    ''' Reworks prebooked visits, drops onlunch and onhold, and copies started visits into the
    ''' history table. The two UPDATE statements must come first because they filter on onhold,
    ''' which is dropped further down.
    ''' </summary>
    Private Sub UpgradeToVersion17(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)

        ' Visits with onhold = 0 no longer count as prebooked, so their prebook date is cleared.
        Dim alterTabe As String = "UPDATE  visitoccasion SET [preebookvisitdate] = NULL WHERE (onhold = 0) AND ( NOT [preebookvisitdate] IS NULL)"
        ExecuteQuery(alterTabe, tran, SprovMan)

        ' Visits on hold with a prebook date lose their start and end times and become valid until
        ' one day after the prebook date, e.g. a prebook date of day D at 10:00 gives a
        ' vaildtotime of day D + 1 at 10:00.
        Dim alterTabe2 As String = "UPDATE  visitoccasion SET [endtime] = NULL, [starttime2] = NULL,vaildtotime = DATEADD(day,1,[preebookvisitdate]) WHERE (onhold = 1) AND ( NOT [preebookvisitdate] IS NULL)"
        ExecuteQuery(alterTabe2, tran, SprovMan)


        ' SQL Server will not drop a column while a default constraint is bound to it, and the
        ' constraint from step 3 has a server-chosen name. Its name is therefore read from
        ' sys.default_constraints for table visitoccasion and column onlunch, and a DROP
        ' CONSTRAINT is built and run with EXEC.
        Dim alterTable2 As String = "DECLARE @defname VARCHAR(100), @cmd VARCHAR(1000) SET @defname = (SELECT name FROM sys.default_constraints WHERE OBJECT_NAME(parent_object_id ) = 'visitoccasion' AND COL_NAME(parent_object_id, parent_column_id) = 'onlunch') SET @cmd = 'ALTER TABLE visitoccasion DROP CONSTRAINT ' + @defname  EXEC(@cmd)"
        ExecuteQuery(alterTable2, tran, SprovMan)

        Dim alterTabe3 As String = "ALTER TABLE  visitoccasion DROP COLUMN onlunch, onhold"
        ExecuteQuery(alterTabe3, tran, SprovMan)


        ' Same lookup for any default constraint on the onhold column of the history table, run
        ' before that column is dropped.
        Dim alterTable4 As String = "DECLARE @defname VARCHAR(100), @cmd VARCHAR(1000) SET @defname = (SELECT name FROM sys.default_constraints WHERE OBJECT_NAME(parent_object_id ) = 'visitoccasionhistory' AND COL_NAME(parent_object_id, parent_column_id) = 'onhold') SET @cmd = 'ALTER TABLE visitoccasionhistory DROP CONSTRAINT ' + @defname  EXEC(@cmd)"
        ExecuteQuery(alterTable4, tran, SprovMan)

        Dim alterTabe5 As String = "ALTER TABLE  visitoccasionhistory DROP COLUMN onhold "
        ExecuteQuery(alterTabe5, tran, SprovMan)

        ' Copies every visit that has a start time into the history table, with visitoccasion.id
        ' going into visitoccasionid. Visits without starttime2, such as the prebookings cleared
        ' above, are not copied, and step 23 later removes duplicate history rows.
        Dim alterTabe6 As String = " INSERT visitoccasionhistory([visitoccasionid], [visitorid], [hostid], [endtime], [imagesnapshot], [sourceid], [sourceusername], [sourcecomputername], [udftext1], [udftext2], [udftext3], [udflistvalueid1], [udflistvalueid2], [udflistvalueid3], [outsourceid], [outsourceusername], [outsourcecomputername], [sourceactiontime], [outsourceactiontime], [starttime2], [preebookvisitdate], [surveyfailuretext], [surveyfailurebadgetext], [vaildtotime]) SELECT [id],[visitorid] ,[hostid]  ,[endtime],[imagesnapshot] ,[sourceid],[sourceusername],[sourcecomputername],[udftext1],[udftext2] ,[udftext3] ,[udflistvalueid1],[udflistvalueid2] ,[udflistvalueid3] ,[outsourceid],[outsourceusername],[outsourcecomputername],[sourceactiontime],[outsourceactiontime] ,[starttime2],[preebookvisitdate],[surveyfailuretext]  ,[surveyfailurebadgetext] ,[vaildtotime] FROM visitoccasion WHERE (NOT starttime2 IS NULL)"
        ExecuteQuery(alterTabe6, tran, SprovMan)
    End Sub

    ''' <summary>
    ''' Adds wifi username and password columns, each nvarchar(32), to both visit tables with one
    ''' ALTER per column.
    ''' </summary>
    Private Sub UpgradeToVersion18(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)

        Dim alterTabe As String = "ALTER TABLE  visitoccasion ADD wifipassword nvarchar(32)"
        ExecuteQuery(alterTabe, tran, SprovMan)

        Dim altertabe2 As String = "ALTER TABLE  visitoccasion ADD wifiusername  nvarchar(32)"
        ExecuteQuery(altertabe2, tran, SprovMan)

        Dim altertabe3 As String = "ALTER TABLE  visitoccasionhistory ADD wifipassword  nvarchar(32)"
        ExecuteQuery(altertabe3, tran, SprovMan)

        Dim alterTabe4 As String = "ALTER TABLE  visitoccasionhistory ADD wifiusername  nvarchar(32)"
        ExecuteQuery(alterTabe4, tran, SprovMan)

    End Sub

    ''' <summary>
    ''' Gives visits that are not prebooked a valid-to time at the end of their start day. CONVERT
    ''' with style 111 gives the date as yyyy/mm/dd, ' 23:59' is appended and the text converted
    ''' back, so a start at 09:15 on a day becomes 23:59 on that same day. Rows with NULL starttime2
    ''' end up with NULL.
    ''' </summary>
    Private Sub UpgradeToVersion19(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)

        Dim alterTable As String = "UPDATE visitoccasion SET vaildtotime=CONVERT(Datetime,CONVERT(VARCHAR,starttime2,111)  + ' ' + '23:59') WHERE (vaildtotime Is Null) AND ([preebookvisitdate] IS NULL)"
        ExecuteQuery(alterTable, tran, SprovMan)

        Dim alterTable2 As String = "UPDATE visitoccasionhistory SET vaildtotime=CONVERT(Datetime,CONVERT(VARCHAR,starttime2,111)  + ' ' + '23:59') WHERE (vaildtotime Is Null) AND ([preebookvisitdate] IS NULL)"
        ExecuteQuery(alterTable2, tran, SprovMan)
    End Sub

    ''' <summary>
    ''' Does the same for prebooked visits, taking the day from preebookvisitdate instead. Only rows
    ''' still without vaildtotime are touched, so values set by step 17 are kept.
    ''' </summary>
    Private Sub UpgradeToVersion20(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)

        Dim alterTabe As String = "UPDATE visitoccasion SET vaildtotime=CONVERT(Datetime,CONVERT(VARCHAR,preebookvisitdate,111)  + ' ' + '23:59') WHERE (vaildtotime Is Null) AND (NOT [preebookvisitdate] IS NULL)"
        ExecuteQuery(alterTabe, tran, SprovMan)

        Dim alterTabe2 As String = "UPDATE visitoccasionhistory SET vaildtotime=CONVERT(Datetime,CONVERT(VARCHAR,preebookvisitdate,111)  + ' ' + '23:59') WHERE (vaildtotime Is Null) AND (NOT [preebookvisitdate] IS NULL)"
        ExecuteQuery(alterTabe2, tran, SprovMan)

    End Sub

    ''' <summary>
    ''' Adds meeting details to both visit tables with one ALTER per table. Execute runs this step a
    ''' second time just before step 22, where an error from columns that already exist is ignored.
    ''' </summary>
    Private Sub UpgradeToVersion21(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)

        Dim alterTabe As String = "ALTER TABLE  visitoccasion ADD Building nvarchar(300) NULL, Room nvarchar(150) NULL, MeetingName nvarchar(150) NULL, BookedBy nvarchar(150) NULL "
        ExecuteQuery(alterTabe, tran, SprovMan)

        Dim alterTabe2 As String = "ALTER TABLE  visitoccasionhistory ADD Building nvarchar(300) NULL, Room nvarchar(150) NULL, MeetingName nvarchar(150) NULL, BookedBy nvarchar(150) NULL "
        ExecuteQuery(alterTabe2, tran, SprovMan)

    End Sub

    ''' <summary>
    ''' Registers the meeting columns from step 21 as badge fields. Unlike the host and visitor
    ''' fields, their mappings are bare column names without a table prefix.
    ''' </summary>
    Private Sub UpgradeToVersion22(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)

        Dim manager As New SqlBadgeSettingsManager(SprovMan)
        Dim list As BadgeColumnSettingsList = New BadgeColumnSettingsList

        Dim d As DragDropColumn = New DragDropColumn("Building", "label", "Building", "Byggnad")
        list.Add(d)

        Dim d2 As DragDropColumn = New DragDropColumn("Room", "label", "Room", "Rum")
        list.Add(d2)

        Dim d3 As DragDropColumn = New DragDropColumn("Meeting Name", "label", "MeetingName", "Mötesnamn")
        list.Add(d3)

        Dim d4 As DragDropColumn = New DragDropColumn("Booked By", "label", "BookedBy", "Bokad av")
        list.Add(d4)

        manager.SetDragDropColumns(tran, list)

    End Sub

    ''' <summary>
    ''' Keeps, for each starttime2 value, only the history row with the lowest id and deletes the
    ''' rest. Example: rows 5, 9 and 12 sharing one start time leave only row 5. GROUP BY puts all
    ''' NULL start times into one group, so of those too only the lowest id remains.
    ''' </summary>
    Private Sub UpgradeToVersion23(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)

        Dim alterTabe As String = "DELETE FROM visitoccasionhistory WHERE id NOT IN(SELECT MIN(id) FROM visitoccasionhistory GROUP BY starttime2) "
        ExecuteQuery(alterTabe, tran, SprovMan)
    End Sub

    ''' <summary>
    ''' Turns NULL userstate values into 0 and leaves values already set alone.
    ''' </summary>
    Private Sub UpgradeToVersion24(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)

        Dim alterTabe As String = "UPDATE visitor SET userstate=0 WHERE (userstate Is Null)"
        ExecuteQuery(alterTabe, tran, SprovMan)

    End Sub

    ''' <summary>
    ''' Adds display settings to survey and question; every existing question gets isstretchtext 0,
    ''' while the size columns stay NULL.
    ''' </summary>
    Private Sub UpgradeToVersion25(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)

        Dim alterTabe As String = "ALTER TABLE  survey ADD fontsizeatscreen int NULL"

        ExecuteQuery(alterTabe, tran, SprovMan)

        Dim alterTabe2 As String = "ALTER TABLE  question ADD isstretchtext smallint NULL, horizontalsize int Null, verticalsize int Null"

        ExecuteQuery(alterTabe2, tran, SprovMan)

        Dim alterTabe3 As String = "UPDATE question SET isstretchtext=0"

        ExecuteQuery(alterTabe3, tran, SprovMan)

    End Sub

    ''' <summary>
    ''' Drops the fontsizeatscreen column that step 25 added, adds color and close settings, and
    ''' gives every existing survey the same starting values for them.
    ''' </summary>
    Private Sub UpgradeToVersion26(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)

        Dim alterTabe As String = "ALTER TABLE  survey  DROP COLUMN fontsizeatscreen"

        ExecuteQuery(alterTabe, tran, SprovMan)

        Dim alterTabe2 As String = "ALTER TABLE  survey ADD backgroundcolor int NULL, isclosebybutton smallint NULL, isclosebytime smallint Null, closetime int Null"

        ExecuteQuery(alterTabe2, tran, SprovMan)

        Dim alterTabe3 As String = "UPDATE survey SET backgroundcolor=-16776961, isclosebybutton=1, isclosebytime=0, closetime=3"

        ExecuteQuery(alterTabe3, tran, SprovMan)


    End Sub

    ''' <summary>
    ''' Adds two button color flags; existing surveys get isbuttoncolorwhite = 1 while
    ''' isbuttoncolorblack stays NULL.
    ''' </summary>
    Private Sub UpgradeToVersion27(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)

        Dim alterTabe As String = "ALTER TABLE  survey ADD isbuttoncolorwhite smallint NULL, isbuttoncolorblack smallint NULL"

        ExecuteQuery(alterTabe, tran, SprovMan)

        Dim alterTabe2 As String = "UPDATE survey SET isbuttoncolorwhite=1"

        ExecuteQuery(alterTabe2, tran, SprovMan)

    End Sub

    ''' <summary>
    ''' Adds a mail-sent flag to visitoccasion and an image column to host; step 35 adds the same
    ''' flag to the history table.
    ''' </summary>
    Private Sub UpgradeToVersion28(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)

        Dim alterTabe As String = "ALTER TABLE  visitoccasion ADD ismailsent smallint NULL"

        ExecuteQuery(alterTabe, tran, SprovMan)

        Dim alterTabe2 As String = "ALTER TABLE  host ADD hostimage image NULL"

        ExecuteQuery(alterTabe2, tran, SprovMan)

    End Sub

    ''' <summary>
    ''' Registers the visit's own id as a badge field under the mapping id, which step 30 later
    ''' relabels.
    ''' </summary>
    Private Sub UpgradeToVersion29(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)

        Dim manager As New SqlBadgeSettingsManager(SprovMan)
        Dim list As BadgeColumnSettingsList = New BadgeColumnSettingsList

        Dim d As DragDropColumn = New DragDropColumn("Visit Occasion ID", "label", "id", "Besökstillfällets ID")
        list.Add(d)

        manager.SetDragDropColumns(tran, list)

    End Sub

    ''' <summary>
    ''' Reads the stored badge columns, sets the Swedish name of the one mapped to id, and writes
    ''' the texts back.
    ''' </summary>
    Private Sub UpgradeToVersion30(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)

        Dim manager As New SqlBadgeSettingsManager(SprovMan)
        Dim list As BadgeColumnSettingsList = manager.GetDragDropColumns(tran)

        ' Entries are changed inside the loop, and the same list is then handed to
        ' UpdateDragDropColumnsText; entries with other mappings are written back unchanged.
        For Each dragCol As DragDropColumn In list
            If dragCol.DBColumnMapping = "id" Then
                dragCol.SwedishDisplayName = "Besökstillfällets ID"
            End If
        Next

        manager.UpdateDragDropColumnsText(tran, list)

    End Sub

    ''' <summary>
    ''' Renames surveyfailurebadgetext to surveyresultbadgetext in both visit tables, then relabels
    ''' the badge field mapped to Survey.CustomerFailureText. The mapping string itself is left
    ''' unchanged; only the English and Swedish display names change.
    ''' </summary>
    Private Sub UpgradeToVersion31(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)

        ' sp_rename takes the 'table.column' name, the new column name and the object type
        ' 'COLUMN'; the leading space in the text has no effect on the server.
        Dim alterTabe As String = " sp_rename 'visitoccasion.surveyfailurebadgetext', 'surveyresultbadgetext', 'COLUMN'"
        ExecuteQuery(alterTabe, tran, SprovMan)
        alterTabe = " sp_rename 'visitoccasionhistory.surveyfailurebadgetext', 'surveyresultbadgetext', 'COLUMN'"
        ExecuteQuery(alterTabe, tran, SprovMan)


        Dim manager As New SqlBadgeSettingsManager(SprovMan)
        Dim list As BadgeColumnSettingsList = manager.GetDragDropColumns(tran)

        For Each dragCol As DragDropColumn In list
            If dragCol.DBColumnMapping = "Survey.CustomerFailureText" Then
                dragCol.SwedishDisplayName = "Resultat undersökning"
                dragCol.DisplayName = "Survey Result Text"
            End If
        Next

        manager.UpdateDragDropColumnsText(tran, list)

    End Sub

    ''' <summary>
    ''' Adds a uniqueidentifier column to host with no default, so existing rows hold NULL.
    ''' </summary>
    Private Sub UpgradeToVersion32(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)

        Dim alterTabe As String = "ALTER TABLE  host ADD adguid uniqueidentifier NULL"
        ExecuteQuery(alterTabe, tran, SprovMan)

    End Sub

    ''' <summary>
    ''' Adds a badge text for correct survey answers next to customerfailurebadgetext.
    ''' </summary>
    Private Sub UpgradeToVersion33(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)

        Dim alterTabe As String = "ALTER TABLE  survey ADD customercorrectbadgetext nvarchar(300) NULL "
        ExecuteQuery(alterTabe, tran, SprovMan)
    End Sub

    ''' <summary>
    ''' Adds a dontshowatweb flag to visits and sets it to 0 on every existing row.
    ''' </summary>
    Private Sub UpgradeToVersion34(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)

        Dim alterTable As String = "ALTER TABLE  visitoccasion ADD dontshowatweb smallint NULL"
        ExecuteQuery(alterTable, tran, SprovMan)

        Dim upDateTable As String = "UPDATE visitoccasion SET dontshowatweb=0"
        ExecuteQuery(upDateTable, tran, SprovMan)

    End Sub


    ''' <summary>
    ''' Adds a border color to survey and gives the history table the mail-sent and web-visibility
    ''' flags that steps 28 and 34 put on visitoccasion.
    ''' </summary>
    Private Sub UpgradeToVersion35(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)

        Dim alterTable As String = "ALTER TABLE  survey ADD bordercolor int NULL"
        ExecuteQuery(alterTable, tran, SprovMan)

        Dim alterTable2 As String = "ALTER TABLE  visitoccasionhistory ADD ismailsent smallint NULL,dontshowatweb smallint NULL"
        ExecuteQuery(alterTable2, tran, SprovMan)
    End Sub


    ''' <summary>
    ''' Sets hostStatus to the text '1' on every host row, whatever it held before.
    ''' </summary>
    Private Sub UpgradeToVersion36(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)

        Dim alterTable As String = "UPDATE  host SET hostStatus='1'"
        ExecuteQuery(alterTable, tran, SprovMan)

    End Sub

    ''' <summary>
    ''' Repeats the history-table ALTER from step 35 and discards any exception, so databases where
    ''' the columns already exist pass through and others get them.
    ''' </summary>
    Private Sub UpgradeToVersion37(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)
        Try
            Dim alterTable2 As String = "ALTER TABLE  visitoccasionhistory ADD ismailsent smallint NULL,dontshowatweb smallint NULL"
            ExecuteQuery(alterTable2, tran, SprovMan)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Adds a visitor image column of the image type.
    ''' </summary>
    Private Sub UpgradeToVersion38(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)

        Dim alterTable As String = "ALTER TABLE  visitor ADD visitorimage image"
        ExecuteQuery(alterTable, tran, SprovMan)

    End Sub

    ''' <summary>
    ''' Adds host login fields and location links, creates the location, group and rights tables,
    ''' and seeds two default groups with their locations and role commands. Ids are written
    ''' explicitly so that group 1 is Administrator and group 2 is Reception, the numbers later
    ''' steps such as 88 and 105 insert rights for.
    ''' </summary>
    Private Sub UpgradeToVersion40(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)

        ' host gets login fields here; step 66 later copies password and the login flags into the
        ' new [user] table and drops them from host.
        Dim alterTable As String = "ALTER TABLE  host ADD externalid nvarchar(50) NULL, username nvarchar(50) NULL, password nvarchar(50) NULL, comments nvarchar(256) NULL, enableautologin smallint NULL, issuperuser smallint NULL "
        ExecuteQuery(alterTable, tran, SprovMan)

        Dim alterTable2 As String = "ALTER TABLE  visitoccasion ADD locationid bigint NULL"
        ExecuteQuery(alterTable2, tran, SprovMan)

        Dim alterTable3 As String = "ALTER TABLE  visitoccasionhistory ADD locationid bigint NULL"
        ExecuteQuery(alterTable3, tran, SprovMan)

        'location
        Dim locTab As String = "CREATE TABLE [location] ([id] [bigint] IDENTITY(1,1) NOT NULL,[locationname] [nvarchar](50) NULL)"
        ' Each table gets a bigint IDENTITY id; none of them declares a primary key here.
        ExecuteQuery(locTab, tran, SprovMan)

        'groups
        Dim groupTab As String = "CREATE TABLE [group] ([id] [bigint] IDENTITY(1,1) NOT NULL,[groupname] [nvarchar](50) NULL)"
        ' GROUP is a reserved word in T-SQL, so the table name is written in brackets wherever it
        ' appears.
        ExecuteQuery(groupTab, tran, SprovMan)

        'usergroup
        Dim usergroupTab As String = "CREATE TABLE [usergroup] ([id] [bigint] IDENTITY(1,1) NOT NULL,[userid] [bigint] NULL,[groupid] [bigint] NULL)"
        ' usergroup, userrolecommand, userlocation and grouplocation are link tables holding plain
        ' bigint ids, with no foreign keys declared.
        ExecuteQuery(usergroupTab, tran, SprovMan)

        'userrolecommand
        Dim userolecommandTable As String = "CREATE TABLE [userrolecommand] ([id] [bigint] IDENTITY(1,1) NOT NULL,[userid] [bigint] NULL,[rolecommandid] [nvarchar](256) NULL,[rolecommandtype] [nvarchar](256) NULL)"
        ExecuteQuery(userolecommandTable, tran, SprovMan)

        'grouprolecommand
        Dim grouprolecommandTable As String = "CREATE TABLE [grouprolecommand] ([id] [bigint] IDENTITY(1,1) NOT NULL,[groupid] [bigint] NULL,[rolecommandid] [nvarchar](256) NULL,[rolecommandtype] [nvarchar](256) NULL)"
        ExecuteQuery(grouprolecommandTable, tran, SprovMan)

        'userlocation
        Dim userlocationTable As String = "CREATE TABLE [userlocation] ([id] [bigint] IDENTITY(1,1) NOT NULL,[userid] [bigint] NULL,[locationid] [bigint] NULL)"
        ExecuteQuery(userlocationTable, tran, SprovMan)

        'grouplocation
        Dim grouplocationTable As String = "CREATE TABLE [grouplocation] ([id] [bigint] IDENTITY(1,1) NOT NULL,[groupid] [bigint] NULL,[locationid] [bigint] NULL)"
        ExecuteQuery(grouplocationTable, tran, SprovMan)

        'create default groups

        'create group table date
        Dim insertgrouptable As String = "SET IDENTITY_INSERT [dbo].[group] ON"
        ' IDENTITY_INSERT lets the INSERT name explicit id values. It can be ON for only one table
        ' per session, which is why each table switches it OFF before the next one turns it ON.
        ExecuteQuery(insertgrouptable, tran, SprovMan)
        Dim groupDataadmin As String = "INSERT INTO [dbo].[group] ([id], [groupname]) VALUES (1, N'Administrator')"
        Dim groupDatauser As String = "INSERT INTO [dbo].[group] ([id], [groupname]) VALUES (2, N'Reception')"
        ExecuteQuery(groupDataadmin, tran, SprovMan)
        ExecuteQuery(groupDatauser, tran, SprovMan)
        Dim insertgrouptableoff As String = "SET IDENTITY_INSERT [dbo].[group] OFF"
        ExecuteQuery(insertgrouptableoff, tran, SprovMan)

        'create grouplocation table data

        Dim insertgrouplotable As String = "SET IDENTITY_INSERT [dbo].[grouplocation] ON"
        ExecuteQuery(insertgrouplotable, tran, SprovMan)
        ' Both default groups are linked to location id 1, although the location table was created
        ' empty above; step 42 then inserts the default location.
        Dim grouplocationdatauser As String = "INSERT INTO [dbo].[grouplocation] ([id], [groupid], [locationid]) VALUES (1, 1, 1)" 'default group admin
        Dim grouplocationdataadmin As String = "INSERT INTO [dbo].[grouplocation] ([id], [groupid], [locationid]) VALUES (2, 2, 1)" 'default group user
        ExecuteQuery(grouplocationdatauser, tran, SprovMan)
        ExecuteQuery(grouplocationdataadmin, tran, SprovMan)
        Dim insertgrouplotableoff As String = "SET IDENTITY_INSERT [dbo].[grouplocation] OFF"
        ExecuteQuery(insertgrouplotableoff, tran, SprovMan)

        'create insert into grouprolecommand table

        Dim insertgrouprolecommandtable As String = "SET IDENTITY_INSERT [dbo].[grouprolecommand] ON"
        ' Role command rows 1 to 16 give group 1 the admin commands; rows 17 to 62 give each user
        ' command first to group 2 and then to group 1, so both default groups hold every user
        ' command.
        ExecuteQuery(insertgrouprolecommandtable, tran, SprovMan)
        'insert into grouprolecommand default data
        'admin
        Dim grouproleDatauser As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (1, 1, N'_admin_local_settings', N'__admin')"
        ExecuteQuery(grouproleDatauser, tran, SprovMan)
        Dim grouproleDatauser1 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (2, 1, N'_admin_database_provider_settings', N'__admin')"
        ExecuteQuery(grouproleDatauser1, tran, SprovMan)
        Dim grouproleDatauser2 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (3, 1, N'_admin_general_setting', N'__admin')"
        ExecuteQuery(grouproleDatauser2, tran, SprovMan)
        Dim grouproleDatauser3 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (4, 1, N'_admin_print_visitor_badge', N'__admin')"
        ExecuteQuery(grouproleDatauser3, tran, SprovMan)
        Dim grouproleDatauser4 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (5, 1, N'_admin_host_messaging', N'__admin')"
        ExecuteQuery(grouproleDatauser4, tran, SprovMan)
        Dim grouproleDatauser5 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (6, 1, N'_admin_view_hosts', N'__admin')"
        ExecuteQuery(grouproleDatauser5, tran, SprovMan)
        Dim grouproleDatauser6 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (7, 1, N'_admin_view_visitors', N'__admin')"
        ExecuteQuery(grouproleDatauser6, tran, SprovMan)
        Dim grouproleDatauser7 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (8, 1, N'_admin_user_role_scope', N'__admin')"
        ExecuteQuery(grouproleDatauser7, tran, SprovMan)
        Dim grouproleDatauser8 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (9, 1, N'_admin_userdefined_fields', N'__admin')"
        ExecuteQuery(grouproleDatauser8, tran, SprovMan)
        Dim grouproleDatauser9 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (10, 1, N'_admin_kiosk_screen_settings', N'__admin')"
        ExecuteQuery(grouproleDatauser9, tran, SprovMan)
        Dim grouproleDatauser10 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (11, 1, N'_admin_visitor_messaging', N'__admin')"
        ExecuteQuery(grouproleDatauser10, tran, SprovMan)
        Dim grouproleDatauser11 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (12, 1, N'_admin_kiosk_screen_language_settings', N'__admin')"
        ExecuteQuery(grouproleDatauser11, tran, SprovMan)
        Dim grouproleDatauser12 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (13, 1, N'_admin_kiosk_surveys', N'__admin')"
        ExecuteQuery(grouproleDatauser12, tran, SprovMan)
        Dim grouproleDatauser13 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (14, 1, N'_admin_emergency_list_settings', N'__admin')"
        ExecuteQuery(grouproleDatauser13, tran, SprovMan)
        Dim grouproleDatauser14 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (15, 1, N'_admin_prebook_confirmation_settings', N'__admin')"
        ExecuteQuery(grouproleDatauser14, tran, SprovMan)
        Dim grouproleDatauser15 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (16, 1, N'_admin_alert_recipient_messaging_settings', N'__admin')"
        ExecuteQuery(grouproleDatauser15, tran, SprovMan)
        'user
        Dim grouproleDatauser16 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (17, 2, N'_user_view_signin_visits', N'__user')"
        ExecuteQuery(grouproleDatauser16, tran, SprovMan)
        Dim grouproleDatauser17 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (18, 1, N'_user_view_signin_visits', N'__user')"
        ExecuteQuery(grouproleDatauser17, tran, SprovMan)
        Dim grouproleDatauser18 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (19, 2, N'_user_view_today_visits', N'__user')"
        ExecuteQuery(grouproleDatauser18, tran, SprovMan)
        Dim grouproleDatauser19 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (20, 1, N'_user_view_today_visits', N'__user')"
        ExecuteQuery(grouproleDatauser19, tran, SprovMan)
        Dim grouproleDatauser20 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (21, 2, N'_user_view_prebooked_visits', N'__user')"
        ExecuteQuery(grouproleDatauser20, tran, SprovMan)
        Dim grouproleDatauser21 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (22, 1, N'_user_view_prebooked_visits', N'__user')"
        ExecuteQuery(grouproleDatauser21, tran, SprovMan)
        Dim grouproleDatauser22 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (23, 2, N'_user_view_temperoryout_visits', N'__user')"
        ExecuteQuery(grouproleDatauser22, tran, SprovMan)
        Dim grouproleDatauser23 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (24, 1, N'_user_view_temperoryout_visits', N'__user')"
        ExecuteQuery(grouproleDatauser23, tran, SprovMan)
        Dim grouproleDatauser24 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (25, 2, N'_user_view_signout_old_visits', N'__user')"
        ExecuteQuery(grouproleDatauser24, tran, SprovMan)
        Dim grouproleDatauser25 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (26, 1, N'_user_view_signout_old_visits', N'__user')"
        ExecuteQuery(grouproleDatauser25, tran, SprovMan)
        Dim grouproleDatauser26 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (27, 2, N'_user_view_signin_staff_visits', N'__user')"
        ExecuteQuery(grouproleDatauser26, tran, SprovMan)
        Dim grouproleDatauser27 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (28, 1, N'_user_view_signin_staff_visits', N'__user')"
        ExecuteQuery(grouproleDatauser27, tran, SprovMan)
        Dim grouproleDatauser28 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (29, 2, N'_user_signin', N'__user')"
        ExecuteQuery(grouproleDatauser28, tran, SprovMan)
        Dim grouproleDatauser29 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (30, 1, N'_user_signin', N'__user')"
        ExecuteQuery(grouproleDatauser29, tran, SprovMan)
        Dim grouproleDatauser30 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (31, 2, N'_user_donotsendnotificationtohost', N'__user')"
        ExecuteQuery(grouproleDatauser30, tran, SprovMan)
        Dim grouproleDatauser31 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (32, 1, N'_user_donotsendnotificationtohost', N'__user')"
        ExecuteQuery(grouproleDatauser31, tran, SprovMan)
        Dim grouproleDatauser32 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (33, 2, N'_user_signin_udf', N'__user')"
        ExecuteQuery(grouproleDatauser32, tran, SprovMan)
        Dim grouproleDatauser33 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (34, 1, N'_user_signin_udf', N'__user')"
        ExecuteQuery(grouproleDatauser33, tran, SprovMan)
        Dim grouproleDatauser34 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (35, 2, N'_user_signin_printout_option', N'__user')"
        ExecuteQuery(grouproleDatauser34, tran, SprovMan)
        Dim grouproleDatauser35 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (36, 1, N'_user_signin_printout_option', N'__user')"
        ExecuteQuery(grouproleDatauser35, tran, SprovMan)
        Dim grouproleDatauser36 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (37, 2, N'_user_prebook_visit', N'__user')"
        ExecuteQuery(grouproleDatauser36, tran, SprovMan)
        Dim grouproleDatauser37 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (38, 1, N'_user_prebook_visit', N'__user')"
        ExecuteQuery(grouproleDatauser37, tran, SprovMan)
        Dim grouproleDatauser38 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (39, 2, N'_user_prebook_visit_udf', N'__user')"
        ExecuteQuery(grouproleDatauser38, tran, SprovMan)
        Dim grouproleDatauser39 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (40, 1, N'_user_prebook_visit_udf', N'__user')"
        ExecuteQuery(grouproleDatauser39, tran, SprovMan)
        Dim grouproleDatauser40 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (41, 2, N'_user_prebook_visit_validto', N'__user')"
        ExecuteQuery(grouproleDatauser40, tran, SprovMan)
        Dim grouproleDatauser41 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (42, 1, N'_user_prebook_visit_validto', N'__user')"
        ExecuteQuery(grouproleDatauser41, tran, SprovMan)
        Dim grouproleDatauser42 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (43, 2, N'_user_view_signout', N'__user')"
        ExecuteQuery(grouproleDatauser42, tran, SprovMan)
        Dim grouproleDatauser43 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (44, 1, N'_user_view_signout', N'__user')"
        ExecuteQuery(grouproleDatauser43, tran, SprovMan)
        Dim grouproleDatauser44 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (45, 2, N'_user_view_signout_export', N'__user')"
        ExecuteQuery(grouproleDatauser44, tran, SprovMan)
        Dim grouproleDatauser45 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (46, 1, N'_user_view_signout_export', N'__user')"
        ExecuteQuery(grouproleDatauser45, tran, SprovMan)
        Dim grouproleDatauser46 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (47, 2, N'_user_view_statistic', N'__user')"
        ExecuteQuery(grouproleDatauser46, tran, SprovMan)
        Dim grouproleDatauser47 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (48, 1, N'_user_view_statistic', N'__user')"
        ExecuteQuery(grouproleDatauser47, tran, SprovMan)
        Dim grouproleDatauser48 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (49, 2, N'_user_view_timereport', N'__user')"
        ExecuteQuery(grouproleDatauser48, tran, SprovMan)
        Dim grouproleDatauser49 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (50, 1, N'_user_view_timereport', N'__user')"
        ExecuteQuery(grouproleDatauser49, tran, SprovMan)
        Dim grouproleDatauser50 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (51, 2, N'_user_view_visitors', N'__user')"
        ExecuteQuery(grouproleDatauser50, tran, SprovMan)
        Dim grouproleDatauser51 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (52, 1, N'_user_view_visitors', N'__user')"
        ExecuteQuery(grouproleDatauser51, tran, SprovMan)
        Dim grouproleDatauser52 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (53, 2, N'_user_enable_search', N'__user')"
        ExecuteQuery(grouproleDatauser52, tran, SprovMan)
        Dim grouproleDatauser53 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (54, 1, N'_user_enable_search', N'__user')"
        ExecuteQuery(grouproleDatauser53, tran, SprovMan)
        Dim grouproleDatauser54 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (55, 2, N'_user_enable_print', N'__user')"
        ExecuteQuery(grouproleDatauser54, tran, SprovMan)
        Dim grouproleDatauser55 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (56, 1, N'_user_enable_print', N'__user')"
        ExecuteQuery(grouproleDatauser55, tran, SprovMan)
        Dim grouproleDatauser56 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (57, 2, N'_prebook_confirmation_command', N'__user')"
        ExecuteQuery(grouproleDatauser56, tran, SprovMan)
        Dim grouproleDatauser57 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (58, 1, N'_prebook_confirmation_command', N'__user')"
        ExecuteQuery(grouproleDatauser57, tran, SprovMan)
        Dim grouproleDatauser58 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (59, 2, N'_make_not_validated_prebookings_visible', N'__user')"
        ExecuteQuery(grouproleDatauser58, tran, SprovMan)
        Dim grouproleDatauser59 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (60, 1, N'_make_not_validated_prebookings_visible', N'__user')"
        ExecuteQuery(grouproleDatauser59, tran, SprovMan)
        Dim grouproleDatauser60 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (61, 2, N'_user_edit_visit_info', N'__user')"
        ExecuteQuery(grouproleDatauser60, tran, SprovMan)
        Dim grouproleDatauser61 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (62, 1, N'_user_edit_visit_info', N'__user')"
        ExecuteQuery(grouproleDatauser61, tran, SprovMan)


        ' With IDENTITY_INSERT OFF again, later inserts without an id, such as those in steps 88
        ' and 105, take generated values that continue after the highest explicit id.
        Dim insertgrouprolecommanddefaultdatatable As String = "SET IDENTITY_INSERT [dbo].[grouprolecommand] OFF"
        ExecuteQuery(insertgrouprolecommanddefaultdatatable, tran, SprovMan)


    End Sub

    ''' <summary>
    ''' Adds a default location column to host; step 66 drops it from host after copying it to
    ''' [user].
    ''' </summary>
    Private Sub UpgradeToVersion41(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)

        Dim alterTable As String = "ALTER TABLE  host ADD defaultlocationid bigint NULL "
        ExecuteQuery(alterTable, tran, SprovMan)

    End Sub

    ''' <summary>
    ''' Adds the isdefault flag, creates the default location and points every existing visit and
    ''' history row at it.
    ''' </summary>
    Private Sub UpgradeToVersion42(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)

        Dim alterTable As String = "ALTER TABLE  location ADD isdefault smallint NULL "
        ExecuteQuery(alterTable, tran, SprovMan)

        Dim insertDefaultLocation As String = "INSERT INTO location ( locationname,isdefault) VALUES ('Default Location', 1)"
        ExecuteQuery(insertDefaultLocation, tran, SprovMan)

        ' Takes the new location's id from SqlUtils.GetIdentity, called on the same transaction
        ' right after the INSERT.
        Dim defaultLocationId As Long = SqlUtils.GetIdentity(tran, SprovMan)
        ' The id is concatenated into the text, e.g. 1 gives UPDATE visitoccasion SET locationid =
        ' 1. There is no WHERE clause, so every visit moves to the default location.
        Dim query As String = "UPDATE visitoccasion SET locationid = " & defaultLocationId
        ExecuteQuery(query, tran, SprovMan)
        Dim query2 As String = "UPDATE visitoccasionhistory SET locationid = " & defaultLocationId
        ExecuteQuery(query2, tran, SprovMan)

    End Sub


    ''' <summary>
    ''' Adds a notsendnotification flag to host; existing hosts hold NULL.
    ''' </summary>
    Private Sub UpgradeToVersion43(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)
        Dim alterTable As String = "ALTER TABLE  host ADD notsendnotification smallint NULL "
        ExecuteQuery(alterTable, tran, SprovMan)
    End Sub

    ''' <summary>
    ''' Adds a signature image and sign-area flag, and prebooking confirmation columns on both visit
    ''' tables; existing prebooked visits count as already validated.
    ''' </summary>
    Private Sub UpgradeToVersion44(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)

        Dim alterTable As String = "ALTER TABLE  visitor ADD signatureimage image"
        ExecuteQuery(alterTable, tran, SprovMan)

        Dim alterTable2 As String = "ALTER TABLE  question ADD isactivatesignarea smallint NULL "
        ExecuteQuery(alterTable2, tran, SprovMan)

        Dim altertable3 As String = "UPDATE question SET isactivatesignarea=0"
        ExecuteQuery(altertable3, tran, SprovMan)

        ' The type follows the column name without a space, as in prebookconfirmid[nvarchar](10);
        ' T-SQL accepts this because the bracket ends the name.
        Dim alterTable4 As String = "ALTER TABLE  visitoccasion ADD prebookconfirmid[nvarchar](10) NULL,isvalidated[smallint] NULL"
        ExecuteQuery(alterTable4, tran, SprovMan)

        Dim alterTable5 As String = "ALTER TABLE  visitoccasionhistory ADD prebookconfirmid[nvarchar](10) NULL,isvalidated[smallint] NULL"
        ExecuteQuery(alterTable5, tran, SprovMan)

        ' Only rows with a prebook date get isvalidated = 1; all other rows keep NULL.
        Dim alterTable6 As String = "UPDATE visitoccasion SET isvalidated = 1 WHERE NOT preebookvisitdate IS NULL"
        ExecuteQuery(alterTable6, tran, SprovMan)

        Dim alterTable7 As String = "UPDATE visitoccasionhistory SET isvalidated = 1 WHERE NOT preebookvisitdate IS NULL"
        ExecuteQuery(alterTable7, tran, SprovMan)

    End Sub

    ''' <summary>
    ''' Adds a visitor id number of up to 256 characters; step 46 exposes it as a badge field.
    ''' </summary>
    Private Sub UpgradeToVersion45(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)

        Dim alterTable As String = "ALTER TABLE  visitor ADD visitoridnumber [nvarchar](256) NULL "
        ExecuteQuery(alterTable, tran, SprovMan)

    End Sub


    ''' <summary>
    ''' Registers visitor.visitoridnumber as a badge field.
    ''' </summary>
    Private Sub UpgradeToVersion46(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)

        Dim manager As New SqlBadgeSettingsManager(SprovMan)
        Dim list As BadgeColumnSettingsList = New BadgeColumnSettingsList

        Dim d As DragDropColumn = New DragDropColumn("ID Number", "label", "visitor.visitoridnumber", "ID Nummer")
        list.Add(d)
        manager.SetDragDropColumns(tran, list)

    End Sub


    ''' <summary>
    ''' Adds a binary(400) column to visitor; binary is fixed length, so shorter values are padded
    ''' to 400 bytes.
    ''' </summary>
    Private Sub UpgradeToVersion47(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)

        Dim alterTable As String = "ALTER TABLE  visitor ADD fingerprinttemplate [binary](400) NULL "
        ExecuteQuery(alterTable, tran, SprovMan)

    End Sub


    ''' <summary>
    ''' Adds a citizenship text column to visitor.
    ''' </summary>
    Private Sub UpgradeToVersion48(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)

        Dim alterTable As String = "ALTER TABLE  visitor ADD citizenship nvarchar(100) NULL "
        ExecuteQuery(alterTable, tran, SprovMan)

    End Sub

    ''' <summary>
    ''' Adds two survey columns: a smallint flag and a file path of up to 500 characters.
    ''' </summary>
    Private Sub UpgradeToVersion49(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)

        Dim alterTable As String = "ALTER TABLE  survey ADD isrunpowerpointbeforesurveystart smallint NULL,powerpointfilepath nvarchar(500) NULL"
        ExecuteQuery(alterTable, tran, SprovMan)

    End Sub

    ''' <summary>
    ''' Adds languageid to survey and sets every existing survey to '_language_id_swe'.
    ''' </summary>
    Private Sub UpgradeToVersion50(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)

        Dim alterTable As String = "ALTER TABLE  survey ADD languageid nvarchar(100) NULL"
        ExecuteQuery(alterTable, tran, SprovMan)

        Dim updateTable As String = "UPDATE survey SET languageid='_language_id_swe'"
        ExecuteQuery(updateTable, tran, SprovMan)

    End Sub

    ''' <summary>
    ''' Turns setting text from the global settings XML into a Boolean. Empty text gives False,
    ''' 'false' in any letter case gives False, and any other text gives True, so 'true', '1', '0'
    ''' and 'no' all give True.
    ''' </summary>
    Private Function GetBoolValue(ByVal str As String) As Boolean

        If (str = String.Empty) Then
            Return False
        Else
            ' ToLower makes the comparison case-insensitive, so 'False' and 'FALSE' both match.
            If str.ToLower = "false" Then
                Return False
            Else
                Return True
            End If
        End If

    End Function

    ''' <summary>
    ''' Maps setting text to OptionEnum without regard to case: COLOR gives color1, PICTURE gives
    ''' picture, PPT gives ppt. Text that matches no Case leaves the function without a Return, so
    ''' it gives OptionEnum's default value, 0.
    ''' </summary>
    Private Function GetOptionEnum(ByVal str As String) As OptionEnum

        ' ToUpper makes the match case-insensitive, e.g. 'Picture' and 'picture' both give
        ' picture.
        Select Case str.ToUpper
            Case "COLOR"
                Return OptionEnum.color1
            Case "PICTURE"
                Return OptionEnum.picture
            Case "PPT"
                Return OptionEnum.ppt
        End Select

    End Function

    ''' <summary>
    ''' Renames two binary config keys by appending 1, e.g. visitscreen_logoimage becomes
    ''' visitscreen_logoimage1; rows under other keys are not changed.
    ''' </summary>
    Private Sub UpgradeToVersion51(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)

        Dim alterTable As String = "UPDATE binaryconfigdata SET  configkey = 'visitscreen_logoimage1' WHERE configkey = 'visitscreen_logoimage'"
        ExecuteQuery(alterTable, tran, SprovMan)

        Dim alterTable2 As String = "UPDATE binaryconfigdata SET  configkey = 'visitscreen_backimage1' WHERE configkey = 'visitscreen_backimage'"
        ExecuteQuery(alterTable2, tran, SprovMan)

    End Sub

    ''' <summary>
    ''' Creates groupvisit and links both visit tables to it with a NULL-able groupvisitid.
    ''' </summary>
    Private Sub UpgradeToVersion52(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)

        'groupvisit
        Dim groupvisitTable As String = "CREATE TABLE [dbo].[groupvisit]([id] [bigint] IDENTITY(1,1) Not NULL,[groupname] [nvarchar](50) NULL,[isgroupsend] [smallint] NULL,[ismailsent] [smallint] NULL,[issmssent] [smallint] NULL,CONSTRAINT [PK_groupvisit] PRIMARY KEY (id))"
        ExecuteQuery(groupvisitTable, tran, SprovMan)

        Dim altervisitoccasiontable As String = "ALTER TABLE  visitoccasion ADD groupvisitid[bigint] NULL"
        ExecuteQuery(altervisitoccasiontable, tran, SprovMan)

        Dim altervisitoccasionhistorytable As String = "ALTER TABLE  visitoccasionhistory ADD groupvisitid[bigint] NULL"
        ExecuteQuery(altervisitoccasionhistorytable, tran, SprovMan)

    End Sub

    ''' <summary>
    ''' Adds a per-visit host notification flag to both visit tables.
    ''' </summary>
    Private Sub UpgradeToVersion53(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)

        Dim alterTable As String = "ALTER TABLE  visitoccasion ADD IssendnotificationtoHost[smallint] NULL"
        ExecuteQuery(alterTable, tran, SprovMan)

        Dim alterTable1 As String = "ALTER TABLE  visitoccasionhistory ADD IssendnotificationtoHost[smallint] NULL"
        ExecuteQuery(alterTable1, tran, SprovMan)


    End Sub

    ''' <summary>
    ''' Adds extcode, nvarchar(32), to both visit tables.
    ''' </summary>
    Private Sub UpgradeToVersion54(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)

        Dim alterTable As String = "ALTER TABLE  visitoccasion ADD extcode nvarchar(32) NULL"
        ExecuteQuery(alterTable, tran, SprovMan)

        Dim alterTable2 As String = "ALTER TABLE  visitoccasionhistory ADD extcode nvarchar(32) NULL"
        ExecuteQuery(alterTable2, tran, SprovMan)

    End Sub

    ''' <summary>
    ''' Adds an id number column to host, like visitoridnumber on visitor.
    ''' </summary>
    Private Sub UpgradeToVersion55(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)

        Dim alterTable As String = "ALTER TABLE host ADD idnumber [nvarchar](256) NULL"
        ExecuteQuery(alterTable, tran, SprovMan)

    End Sub

    ''' <summary>
    ''' Adds a staff logout message of up to 500 characters to both visit tables.
    ''' </summary>
    Private Sub UpgradeToVersion56(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)

        Dim alterTable As String = "ALTER TABLE  visitoccasion ADD staffLogoutmessage [nvarchar](500) NULL"
        ExecuteQuery(alterTable, tran, SprovMan)

        Dim alterTable2 As String = "ALTER TABLE  visitoccasionhistory ADD staffLogoutmessage [nvarchar](500) NULL"
        ExecuteQuery(alterTable2, tran, SprovMan)

    End Sub

    ''' <summary>
    ''' Adds address and employment columns to host and creates hostfile for files attached to a
    ''' host, linked by hostid.
    ''' </summary>
    Private Sub UpgradeToVersion57(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)


        Dim altertable As String = "ALTER TABLE  host ADD postcode [nvarchar](100) NULL,address [nvarchar](500) NULL,city [nvarchar](100) NULL,country [nvarchar](100) NULL,bankdetails [nvarchar](500) NULL,nino [nvarchar](100) NULL,criminalconvictions [nvarchar](500) NULL,reference [nvarchar](500) NULL,taxcode [nvarchar](100) NULL,dbsdate [datetime] NULL,previousemployment [nvarchar](500) NULL"
        ExecuteQuery(altertable, tran, SprovMan)

        Dim hostfile As String = "CREATE TABLE [dbo].[hostfile]([id] [bigint] IDENTITY(1,1) NOT NULL,[hostid] [bigint] NULL,[filename] [nvarchar](100) NULL,[fileextension] [nvarchar](10) NULL,[filedata] [varbinary](max) NULL,[comments] [nvarchar](max) NULL,CONSTRAINT [PK_hostfile] PRIMARY KEY (id))"
        ExecuteQuery(hostfile, tran, SprovMan)

    End Sub

    ''' <summary>
    ''' wifi scratch code
    ''' </summary>
    Private Sub UpgradeToVersion58(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)

        ' Step 60 renames this table to wifiscratchcodelog and creates a new wifiscratchcode with
        ' other columns. The key column is bracketed because KEY is a reserved word.
        Dim createtable As String = "CREATE TABLE  wifiscratchcode ( wifiscratchcodeid [bigint] IDENTITY(1,1) NOT NULL, [key]  [nvarchar](100) NULL, visitoccasionid [bigint] NULL, visitorid [bigint] NULL, usedtime [datetime] NULL, isactive [smallint] NULL, addedtime [datetime] NULL )"
        ExecuteQuery(createtable, tran, SprovMan)

    End Sub


    ''' <summary>
    ''' Adds rfidcode, nvarchar(500), to host.
    ''' </summary>
    Private Sub UpgradeToVersion59(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)

        Dim altertble As String = "ALTER TABLE host ADD rfidcode [nvarchar](500) NULL"
        ExecuteQuery(altertble, tran, SprovMan)

    End Sub


    ''' <summary>
    ''' Renames the table from step 58 to wifiscratchcodelog, keeping its rows, then creates a new
    ''' empty wifiscratchcode. The rename has to come first, because the CREATE would fail while the
    ''' old table still holds the name.
    ''' </summary>
    Private Sub UpgradeToVersion60(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)

        Dim sprenameWifiscratchcode As String = "sp_rename  wifiscratchcode , wifiscratchcodelog"
        ExecuteQuery(sprenameWifiscratchcode, tran, SprovMan)

        Dim createwifiscratchcodetable As String = "CREATE TABLE  wifiscratchcode ( Id [bigint] IDENTITY(1,1) NOT NULL, [key]  [nvarchar](100) NULL, isactive [smallint] NULL, datetouse [datetime] NULL )"
        ExecuteQuery(createwifiscratchcodetable, tran, SprovMan)

    End Sub

    ''' <summary>
    ''' Drops addedtime from the renamed log table.
    ''' </summary>
    Private Sub UpgradeToVersion61(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)

        Dim altertable As String = "ALTER TABLE wifiscratchcodelog DROP COLUMN addedtime"
        ExecuteQuery(altertable, tran, SprovMan)

    End Sub


    ''' <summary>
    ''' Adds two bigint columns to each visit table; nothing fills them, so existing rows hold NULL.
    ''' </summary>
    Private Sub UpgradeToVersion62(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)

        'visitoccasion
        Dim altertable As String = "ALTER TABLE  visitoccasion ADD insourceutctimespan [bigint] NULL,outsourceutctimespan [bigint] NULL"
        ExecuteQuery(altertable, tran, SprovMan)

        'visitoccasionhistory
        Dim altertable1 As String = "ALTER TABLE  visitoccasionhistory ADD insourceutctimespan [bigint] NULL,outsourceutctimespan [bigint] NULL"
        ExecuteQuery(altertable1, tran, SprovMan)
    End Sub


    ''' <summary>
    ''' Gives both config tables an id and an updatedby column, then a primary key on id.
    ''' </summary>
    Private Sub UpgradeToVersion63(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)


        'xmlconfigdata
        Dim addForXmlconfigdata As String = "ALTER TABLE xmlconfigdata  ADD id[INT] IDENTITY, updatedby [nvarchar](100) NULL"
        ' Adding an IDENTITY column numbers every existing row at once, so id holds no NULL values
        ' and the primary key statements below can be created.
        Dim addForBinaryconfigdata As String = "ALTER TABLE binaryconfigdata  ADD id[INT] IDENTITY, updatedby [nvarchar](100) NULL"

        Dim addPKForXmlconfigdata As String = "ALTER TABLE xmlconfigdata ADD CONSTRAINT PK_xmlconfigdata PRIMARY KEY(ID)"
        Dim addPKForBinaryconfigdata As String = "ALTER TABLE binaryconfigdata ADD CONSTRAINT PK_binaryconfigdata PRIMARY KEY(ID)"

        ' The columns are added before the PRIMARY KEY statements run, since a constraint cannot
        ' name a column that does not exist yet.
        ExecuteQuery(addForXmlconfigdata, tran, SprovMan)
        ExecuteQuery(addForBinaryconfigdata, tran, SprovMan)
        ExecuteQuery(addPKForXmlconfigdata, tran, SprovMan)
        ExecuteQuery(addPKForBinaryconfigdata, tran, SprovMan)

    End Sub


    ''' <summary>
    ''' Reads the XML stored under globalsettings and copies the VisitorScreen values it finds into
    ''' the shared VisitorScreen object. Each node is optional: when SelectSingleNode finds nothing,
    ''' that property keeps the value it already had.
    ''' </summary>
    Private Sub UpgradeToVersion64(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)

        Dim tranCmd As New SqlTransactionCommand(tran, SprovMan, "Select configdata FROM xmlconfigdata WHERE configkey = 'globalsettings'")

        ' Reads the configdata value of the globalsettings row as one string.
        Dim str As String = tranCmd.ExecuteScalarString("")
        Dim xmlDoc As New XmlDocument
        ' With XmlResolver set to Nothing, LoadXml does not fetch external DTDs or entities named
        ' in the text.
        xmlDoc.XmlResolver = Nothing
        ' LoadXml throws an XmlException when the text is not well-formed XML, which stops the
        ' upgrade.
        xmlDoc.LoadXml(str)

        ' The paths start at the document root, so the root element must be SolveZoGlobalSettings;
        ' each color node holds its ARGB value as an integer in text.
        Dim backColor1 As System.Xml.XmlNode = xmlDoc.SelectSingleNode("/SolveZoGlobalSettings/VisitorScreen/BackColor1/ARGB")
        Dim backColor2 As System.Xml.XmlNode = xmlDoc.SelectSingleNode("/SolveZoGlobalSettings/VisitorScreen/BackColor2/ARGB")
        Dim foreColor As System.Xml.XmlNode = xmlDoc.SelectSingleNode("/SolveZoGlobalSettings/VisitorScreen/ForeColor/ARGB")
        ' LocationX and LocationY hold integers; OnlyPredefinedHosts and the alignment and logo
        ' nodes hold Boolean text read by GetBoolValue.
        Dim LocationX As System.Xml.XmlNode = xmlDoc.SelectSingleNode("/SolveZoGlobalSettings/VisitorScreen/LocationX")
        Dim LocationY As System.Xml.XmlNode = xmlDoc.SelectSingleNode("/SolveZoGlobalSettings/VisitorScreen/LocationY")
        Dim OnlyPredefinedHosts As System.Xml.XmlNode = xmlDoc.SelectSingleNode("/SolveZoGlobalSettings/VisitorScreen/OnlyPredefinedHosts")
        Dim OptSetting As System.Xml.XmlNode = xmlDoc.SelectSingleNode("/SolveZoGlobalSettings/VisitorScreen/OptSetting")
        Dim RightAlignFields As System.Xml.XmlNode = xmlDoc.SelectSingleNode("/SolveZoGlobalSettings/VisitorScreen/RightAlignFields")
        Dim showrivlogo As System.Xml.XmlNode = xmlDoc.SelectSingleNode("/SolveZoGlobalSettings/VisitorScreen/ShowTelvaliaLogo")
        Dim topAlignFields As System.Xml.XmlNode = xmlDoc.SelectSingleNode("/SolveZoGlobalSettings/VisitorScreen/TopAlignFields")

        If Not backColor1 Is Nothing Then
            ' CInt reads the ARGB text and Color.FromArgb builds the color from it; text that is
            ' not a number makes CInt throw an InvalidCastException.
            VisitorScreen.BackColor1 = New XmlSerializableColor(System.Drawing.Color.FromArgb(CInt(backColor1.InnerText)))
        End If

        If Not backColor2 Is Nothing Then
            VisitorScreen.BackColor2 = New XmlSerializableColor(System.Drawing.Color.FromArgb(CInt(backColor2.InnerText)))
        End If

        If Not foreColor Is Nothing Then
            VisitorScreen.ForeColor = New XmlSerializableColor(System.Drawing.Color.FromArgb(CInt(foreColor.InnerText)))
        End If

        If Not LocationX Is Nothing Then
            VisitorScreen.LocationX = CInt(LocationX.InnerText)
        End If

        If Not LocationY Is Nothing Then
            VisitorScreen.LocationY = CInt(LocationY.InnerText)
        End If

        If Not OnlyPredefinedHosts Is Nothing Then
            ' Any text other than empty or 'false' counts as True here.
            VisitorScreen.OnlyPredefinedHosts = GetBoolValue(OnlyPredefinedHosts.InnerText)
        End If

        If Not OptSetting Is Nothing Then
            ' Option text matching no known value gives OptionEnum's default through
            ' GetOptionEnum.
            VisitorScreen.OptSetting = GetOptionEnum(OptSetting.InnerText)
        End If

        If Not RightAlignFields Is Nothing Then
            VisitorScreen.RightAlignFields = GetBoolValue(RightAlignFields.InnerText)
        End If

        If Not showrivlogo Is Nothing Then
            VisitorScreen.ShowTelvaliaLogo = GetBoolValue(showrivlogo.InnerText)
        End If

        If Not topAlignFields Is Nothing Then
            VisitorScreen.TopAlignFields = GetBoolValue(topAlignFields.InnerText)
        End If

        ' LocationID is set to 1 in every case, whether or not the XML held any of the values
        ' above.
        VisitorScreen.LocationID = 1

    End Sub


    ''' <summary>
    ''' Seeds the same default groups, group locations and role commands as step 40, but only when
    ''' [group] has no rows. The ids are written explicitly, so the rows match those of step 40:
    ''' group 1 Administrator, group 2 Reception, role commands 1 to 62.
    ''' </summary>
    Private Sub UpgradeToVersion65(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)

        Dim tranCmd As New SqlTransactionCommand(tran, SprovMan, "SELECT MIN(id) FROM [group]")
        ' MIN(id) yields NULL on an empty table. The seeding below runs only when this call
        ' returns 0, so with any group present nothing is inserted.
        Dim groupid As Int64 = tranCmd.ExecuteScalarInt64(0)
        If groupid = 0 Then

            'create group table date
            Dim insertgrouptable As String = "SET IDENTITY_INSERT [dbo].[group] ON"
            ' Same IDENTITY_INSERT ON and OFF pairing per table as in step 40, since only one
            ' table at a time can have it ON.
            ExecuteQuery(insertgrouptable, tran, SprovMan)
            Dim groupDataadmin As String = "INSERT INTO [dbo].[group] ([id], [groupname]) VALUES (1, N'Administrator')"
            Dim groupDatauser As String = "INSERT INTO [dbo].[group] ([id], [groupname]) VALUES (2, N'Reception')"
            ExecuteQuery(groupDataadmin, tran, SprovMan)
            ExecuteQuery(groupDatauser, tran, SprovMan)
            Dim insertgrouptableoff As String = "SET IDENTITY_INSERT [dbo].[group] OFF"
            ExecuteQuery(insertgrouptableoff, tran, SprovMan)

            'create grouplocation table data
            Dim insertgrouplotable As String = "SET IDENTITY_INSERT [dbo].[grouplocation] ON"
            ExecuteQuery(insertgrouplotable, tran, SprovMan)
            Dim grouplocationdatauser As String = "INSERT INTO [dbo].[grouplocation] ([id], [groupid], [locationid]) VALUES (1, 1, 1)" 'default group admin
            Dim grouplocationdataadmin As String = "INSERT INTO [dbo].[grouplocation] ([id], [groupid], [locationid]) VALUES (2, 2, 1)" 'default group user
            ExecuteQuery(grouplocationdatauser, tran, SprovMan)
            ExecuteQuery(grouplocationdataadmin, tran, SprovMan)
            Dim insertgrouplotableoff As String = "SET IDENTITY_INSERT [dbo].[grouplocation] OFF"
            ExecuteQuery(insertgrouplotableoff, tran, SprovMan)

            'create grouprolecommand table date
            Dim insertgrouprolecommandtable As String = "SET IDENTITY_INSERT [dbo].[grouprolecommand] ON"
            ' Role commands follow step 40's numbering: 1 to 16 are admin commands for group 1, 17
            ' to 62 are user commands given to group 2 and then group 1.
            ExecuteQuery(insertgrouprolecommandtable, tran, SprovMan)
            'insert into grouprolecommand default data
            'admin
            Dim grouproleDatauser As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (1, 1, N'_admin_local_settings', N'__admin')"
            ExecuteQuery(grouproleDatauser, tran, SprovMan)
            Dim grouproleDatauser1 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (2, 1, N'_admin_database_provider_settings', N'__admin')"
            ExecuteQuery(grouproleDatauser1, tran, SprovMan)
            Dim grouproleDatauser2 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (3, 1, N'_admin_general_setting', N'__admin')"
            ExecuteQuery(grouproleDatauser2, tran, SprovMan)
            Dim grouproleDatauser3 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (4, 1, N'_admin_print_visitor_badge', N'__admin')"
            ExecuteQuery(grouproleDatauser3, tran, SprovMan)
            Dim grouproleDatauser4 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (5, 1, N'_admin_host_messaging', N'__admin')"
            ExecuteQuery(grouproleDatauser4, tran, SprovMan)
            Dim grouproleDatauser5 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (6, 1, N'_admin_view_hosts', N'__admin')"
            ExecuteQuery(grouproleDatauser5, tran, SprovMan)
            Dim grouproleDatauser6 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (7, 1, N'_admin_view_visitors', N'__admin')"
            ExecuteQuery(grouproleDatauser6, tran, SprovMan)
            Dim grouproleDatauser7 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (8, 1, N'_admin_user_role_scope', N'__admin')"
            ExecuteQuery(grouproleDatauser7, tran, SprovMan)
            Dim grouproleDatauser8 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (9, 1, N'_admin_userdefined_fields', N'__admin')"
            ExecuteQuery(grouproleDatauser8, tran, SprovMan)
            Dim grouproleDatauser9 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (10, 1, N'_admin_kiosk_screen_settings', N'__admin')"
            ExecuteQuery(grouproleDatauser9, tran, SprovMan)
            Dim grouproleDatauser10 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (11, 1, N'_admin_visitor_messaging', N'__admin')"
            ExecuteQuery(grouproleDatauser10, tran, SprovMan)
            Dim grouproleDatauser11 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (12, 1, N'_admin_kiosk_screen_language_settings', N'__admin')"
            ExecuteQuery(grouproleDatauser11, tran, SprovMan)
            Dim grouproleDatauser12 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (13, 1, N'_admin_kiosk_surveys', N'__admin')"
            ExecuteQuery(grouproleDatauser12, tran, SprovMan)
            Dim grouproleDatauser13 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (14, 1, N'_admin_emergency_list_settings', N'__admin')"
            ExecuteQuery(grouproleDatauser13, tran, SprovMan)
            Dim grouproleDatauser14 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (15, 1, N'_admin_prebook_confirmation_settings', N'__admin')"
            ExecuteQuery(grouproleDatauser14, tran, SprovMan)
            Dim grouproleDatauser15 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (16, 1, N'_admin_alert_recipient_messaging_settings', N'__admin')"
            ExecuteQuery(grouproleDatauser15, tran, SprovMan)
            'user
            Dim grouproleDatauser16 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (17, 2, N'_user_view_signin_visits', N'__user')"
            ExecuteQuery(grouproleDatauser16, tran, SprovMan)
            Dim grouproleDatauser17 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (18, 1, N'_user_view_signin_visits', N'__user')"
            ExecuteQuery(grouproleDatauser17, tran, SprovMan)
            Dim grouproleDatauser18 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (19, 2, N'_user_view_today_visits', N'__user')"
            ExecuteQuery(grouproleDatauser18, tran, SprovMan)
            Dim grouproleDatauser19 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (20, 1, N'_user_view_today_visits', N'__user')"
            ExecuteQuery(grouproleDatauser19, tran, SprovMan)
            Dim grouproleDatauser20 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (21, 2, N'_user_view_prebooked_visits', N'__user')"
            ExecuteQuery(grouproleDatauser20, tran, SprovMan)
            Dim grouproleDatauser21 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (22, 1, N'_user_view_prebooked_visits', N'__user')"
            ExecuteQuery(grouproleDatauser21, tran, SprovMan)
            Dim grouproleDatauser22 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (23, 2, N'_user_view_temperoryout_visits', N'__user')"
            ExecuteQuery(grouproleDatauser22, tran, SprovMan)
            Dim grouproleDatauser23 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (24, 1, N'_user_view_temperoryout_visits', N'__user')"
            ExecuteQuery(grouproleDatauser23, tran, SprovMan)
            Dim grouproleDatauser24 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (25, 2, N'_user_view_signout_old_visits', N'__user')"
            ExecuteQuery(grouproleDatauser24, tran, SprovMan)
            Dim grouproleDatauser25 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (26, 1, N'_user_view_signout_old_visits', N'__user')"
            ExecuteQuery(grouproleDatauser25, tran, SprovMan)
            Dim grouproleDatauser26 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (27, 2, N'_user_view_signin_staff_visits', N'__user')"
            ExecuteQuery(grouproleDatauser26, tran, SprovMan)
            Dim grouproleDatauser27 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (28, 1, N'_user_view_signin_staff_visits', N'__user')"
            ExecuteQuery(grouproleDatauser27, tran, SprovMan)
            Dim grouproleDatauser28 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (29, 2, N'_user_signin', N'__user')"
            ExecuteQuery(grouproleDatauser28, tran, SprovMan)
            Dim grouproleDatauser29 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (30, 1, N'_user_signin', N'__user')"
            ExecuteQuery(grouproleDatauser29, tran, SprovMan)
            Dim grouproleDatauser30 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (31, 2, N'_user_donotsendnotificationtohost', N'__user')"
            ExecuteQuery(grouproleDatauser30, tran, SprovMan)
            Dim grouproleDatauser31 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (32, 1, N'_user_donotsendnotificationtohost', N'__user')"
            ExecuteQuery(grouproleDatauser31, tran, SprovMan)
            Dim grouproleDatauser32 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (33, 2, N'_user_signin_udf', N'__user')"
            ExecuteQuery(grouproleDatauser32, tran, SprovMan)
            Dim grouproleDatauser33 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (34, 1, N'_user_signin_udf', N'__user')"
            ExecuteQuery(grouproleDatauser33, tran, SprovMan)
            Dim grouproleDatauser34 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (35, 2, N'_user_signin_printout_option', N'__user')"
            ExecuteQuery(grouproleDatauser34, tran, SprovMan)
            Dim grouproleDatauser35 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (36, 1, N'_user_signin_printout_option', N'__user')"
            ExecuteQuery(grouproleDatauser35, tran, SprovMan)
            Dim grouproleDatauser36 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (37, 2, N'_user_prebook_visit', N'__user')"
            ExecuteQuery(grouproleDatauser36, tran, SprovMan)
            Dim grouproleDatauser37 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (38, 1, N'_user_prebook_visit', N'__user')"
            ExecuteQuery(grouproleDatauser37, tran, SprovMan)
            Dim grouproleDatauser38 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (39, 2, N'_user_prebook_visit_udf', N'__user')"
            ExecuteQuery(grouproleDatauser38, tran, SprovMan)
            Dim grouproleDatauser39 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (40, 1, N'_user_prebook_visit_udf', N'__user')"
            ExecuteQuery(grouproleDatauser39, tran, SprovMan)
            Dim grouproleDatauser40 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (41, 2, N'_user_prebook_visit_validto', N'__user')"
            ExecuteQuery(grouproleDatauser40, tran, SprovMan)
            Dim grouproleDatauser41 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (42, 1, N'_user_prebook_visit_validto', N'__user')"
            ExecuteQuery(grouproleDatauser41, tran, SprovMan)
            Dim grouproleDatauser42 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (43, 2, N'_user_view_signout', N'__user')"
            ExecuteQuery(grouproleDatauser42, tran, SprovMan)
            Dim grouproleDatauser43 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (44, 1, N'_user_view_signout', N'__user')"
            ExecuteQuery(grouproleDatauser43, tran, SprovMan)
            Dim grouproleDatauser44 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (45, 2, N'_user_view_signout_export', N'__user')"
            ExecuteQuery(grouproleDatauser44, tran, SprovMan)
            Dim grouproleDatauser45 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (46, 1, N'_user_view_signout_export', N'__user')"
            ExecuteQuery(grouproleDatauser45, tran, SprovMan)
            Dim grouproleDatauser46 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (47, 2, N'_user_view_statistic', N'__user')"
            ExecuteQuery(grouproleDatauser46, tran, SprovMan)
            Dim grouproleDatauser47 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (48, 1, N'_user_view_statistic', N'__user')"
            ExecuteQuery(grouproleDatauser47, tran, SprovMan)
            Dim grouproleDatauser48 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (49, 2, N'_user_view_timereport', N'__user')"
            ExecuteQuery(grouproleDatauser48, tran, SprovMan)
            Dim grouproleDatauser49 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (50, 1, N'_user_view_timereport', N'__user')"
            ExecuteQuery(grouproleDatauser49, tran, SprovMan)
            Dim grouproleDatauser50 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (51, 2, N'_user_view_visitors', N'__user')"
            ExecuteQuery(grouproleDatauser50, tran, SprovMan)
            Dim grouproleDatauser51 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (52, 1, N'_user_view_visitors', N'__user')"
            ExecuteQuery(grouproleDatauser51, tran, SprovMan)
            Dim grouproleDatauser52 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (53, 2, N'_user_enable_search', N'__user')"
            ExecuteQuery(grouproleDatauser52, tran, SprovMan)
            Dim grouproleDatauser53 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (54, 1, N'_user_enable_search', N'__user')"
            ExecuteQuery(grouproleDatauser53, tran, SprovMan)
            Dim grouproleDatauser54 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (55, 2, N'_user_enable_print', N'__user')"
            ExecuteQuery(grouproleDatauser54, tran, SprovMan)
            Dim grouproleDatauser55 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (56, 1, N'_user_enable_print', N'__user')"
            ExecuteQuery(grouproleDatauser55, tran, SprovMan)
            Dim grouproleDatauser56 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (57, 2, N'_prebook_confirmation_command', N'__user')"
            ExecuteQuery(grouproleDatauser56, tran, SprovMan)
            Dim grouproleDatauser57 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (58, 1, N'_prebook_confirmation_command', N'__user')"
            ExecuteQuery(grouproleDatauser57, tran, SprovMan)
            Dim grouproleDatauser58 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (59, 2, N'_make_not_validated_prebookings_visible', N'__user')"
            ExecuteQuery(grouproleDatauser58, tran, SprovMan)
            Dim grouproleDatauser59 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (60, 1, N'_make_not_validated_prebookings_visible', N'__user')"
            ExecuteQuery(grouproleDatauser59, tran, SprovMan)
            Dim grouproleDatauser60 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (61, 2, N'_user_edit_visit_info', N'__user')"
            ExecuteQuery(grouproleDatauser60, tran, SprovMan)
            Dim grouproleDatauser61 As String = "INSERT INTO [dbo].[grouprolecommand] ([id], [groupid], [rolecommandid], [rolecommandtype]) VALUES (62, 1, N'_user_edit_visit_info', N'__user')"
            ExecuteQuery(grouproleDatauser61, tran, SprovMan)

            Dim insertgrouprolecommanddefaultdatatable As String = "SET IDENTITY_INSERT [dbo].[grouprolecommand] OFF"
            ExecuteQuery(insertgrouprolecommanddefaultdatatable, tran, SprovMan)
        End If
    End Sub


    ''' <summary>
    ''' Creates a separate [user] table and moves login data out of host into it. The INSERT keeps
    ''' each host's id as the user's id.
    ''' </summary>
    Private Sub UpgradeToVersion66(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)

        'create table
        Dim createTable As String = "CREATE TABLE [dbo].[user]([id] [bigint] IDENTITY(1, 1) Not NULL,[username] [nvarchar](100) NULL,[password] [nvarchar](100) NULL,[displayname] [nvarchar](100) NULL,[email] [nvarchar](256) NULL,[phonenumber] [nvarchar](256) NULL,[cellphone] [nvarchar](256) NULL,[comments] [nvarchar](256) NULL,[enableautologin] [smallint] NULL,[issuperuser] [smallint] NULL,[defaultlocationid] [bigint] NULL,CONSTRAINT [PK_users] PRIMARY KEY (id))"
        ExecuteQuery(createTable, tran, SprovMan)


        'import data
        Dim insert As String = " SET IDENTITY_INSERT [user] ON;" &
                    "INSERT INTO [user](id, username, password, displayname, email, phonenumber, cellphone, comments, enableautologin, issuperuser, defaultlocationid) " &
                    "Select id, username, password, fullname, email, phone, cellphone, comments, enableautologin, issuperuser, defaultlocationid " &
                    "FROM host WHERE Not username Is Null And Not password Is Null " &
                    "SET IDENTITY_INSERT [user] OFF;"
        ' Only hosts with both username and password set are copied; host.fullname becomes
        ' displayname and host.phone becomes phonenumber. IDENTITY_INSERT is turned on and off
        ' inside the same command text.
        ExecuteQuery(insert, tran, SprovMan)

        'alter table host
        Dim alterTable As String = "ALTER TABLE host DROP COLUMN password,enableautologin,issuperuser,defaultlocationid"
        ' Drops the moved columns from host only after the copy, since the copy reads them; host
        ' keeps username, email, cellphone and comments.
        ExecuteQuery(alterTable, tran, SprovMan)

    End Sub

    ''' <summary>
    ''' Adds defaultgroupid to [user] and fills it from usergroup.
    ''' </summary>
    Private Sub UpgradeToVersion67(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)

        '[user]
        Dim statement As String = "ALTER TABLE  [user] ADD defaultgroupid [bigint] NULL"
        ExecuteQuery(statement, tran, SprovMan)

        'update [user].defaultgroupid
        Dim updateStatement As String = "UPDATE [user] SET defaultgroupid = (SELECT TOP 1 groupid FROM usergroup WHERE userid = [user].id)"
        ' The subquery takes one groupid per user with TOP 1 and no ORDER BY, so for a user in
        ' several groups the database picks which one; users with no usergroup row get NULL.
        ExecuteQuery(updateStatement, tran, SprovMan)
    End Sub


    ''' <summary>
    ''' Creates CloudMessage and gives every data table a uniqueUID-style uniqueGUID, GUID columns
    ''' for the rows it links to, and a changedrowversion column, then fills uniqueGUID on existing
    ''' rows.
    ''' </summary>
    Private Sub UpgradeToVersion68(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)
        Dim statement As String = String.Empty

        'CloudMessage
        statement = " CREATE TABLE [dbo].[CloudMessage]( [ID] [bigint] IDENTITY(1,1) Not NULL, [UniqueGUID] [uniqueidentifier] NULL, [VisitOccasionID] [bigint] NULL, [VisitOccasionUniqueGUID] [uniqueidentifier] NULL, [SentFrom] [nvarchar](50) NULL, [VirtualID] [int] NULL, [FromTelenorVirtualNumber] [nvarchar](50) NULL, [ToMobileNumber] [nvarchar](50) NULL, [ReplyMobileNumber] [nvarchar](50) NULL, [MessageText] [nvarchar](max) NULL, [ResponseText] [nvarchar](max) NULL, [TimeStamp] [datetime] NULL, [ChangedRowVersion] [timestamp] NULL, CONSTRAINT [PK_CloudMessage] PRIMARY KEY (ID))"
        ExecuteQuery(statement, tran, SprovMan)

        ' Adds a default so new CloudMessage rows get a sequential GUID; the constraint gets a
        ' name chosen by the server.
        statement = "ALTER TABLE [CloudMessage] ADD  DEFAULT (newsequentialid()) FOR [UniqueGUID]"
        ExecuteQuery(statement, tran, SprovMan)


        'AddColumn in table
        AddColumn("binaryconfigdata", "uniqueGUID", "uniqueidentifier DEFAULT(NEWSEQUENTIALID())", tran, SprovMan)
        ' AddColumn discards any error, so a column that already exists, or any other failing
        ' ALTER, does not stop the step.
        AddColumn("grouplocation", "uniqueGUID", "uniqueidentifier DEFAULT(NEWSEQUENTIALID())", tran, SprovMan)
        AddColumn("grouprolecommand", "uniqueGUID", "uniqueidentifier DEFAULT(NEWSEQUENTIALID())", tran, SprovMan)
        AddColumn("[group]", "uniqueGUID", "uniqueidentifier DEFAULT(NEWSEQUENTIALID())", tran, SprovMan)
        AddColumn("groupvisit", "uniqueGUID", "uniqueidentifier DEFAULT(NEWSEQUENTIALID())", tran, SprovMan)
        AddColumn("hostfile", "uniqueGUID", "uniqueidentifier DEFAULT(NEWSEQUENTIALID())", tran, SprovMan)
        AddColumn("host", "uniqueGUID", "uniqueidentifier DEFAULT(NEWSEQUENTIALID())", tran, SprovMan)
        AddColumn("location", "uniqueGUID", "uniqueidentifier DEFAULT(NEWSEQUENTIALID())", tran, SprovMan)
        AddColumn("question", "uniqueGUID", "uniqueidentifier DEFAULT(NEWSEQUENTIALID())", tran, SprovMan)
        AddColumn("survey", "uniqueGUID", "uniqueidentifier DEFAULT(NEWSEQUENTIALID())", tran, SprovMan)
        AddColumn("surveytoquestions", "uniqueGUID", "uniqueidentifier DEFAULT(NEWSEQUENTIALID())", tran, SprovMan)
        AddColumn("usergroup", "uniqueGUID", "uniqueidentifier DEFAULT(NEWSEQUENTIALID())", tran, SprovMan)
        AddColumn("userlocation", "uniqueGUID", "uniqueidentifier DEFAULT(NEWSEQUENTIALID())", tran, SprovMan)
        AddColumn("userrolecommand", "uniqueGUID", "uniqueidentifier DEFAULT(NEWSEQUENTIALID())", tran, SprovMan)
        AddColumn("[user]", "uniqueGUID", "uniqueidentifier DEFAULT(NEWSEQUENTIALID())", tran, SprovMan)
        AddColumn("visitoccasion", "uniqueGUID", "uniqueidentifier DEFAULT(NEWSEQUENTIALID())", tran, SprovMan)
        AddColumn("visitoccasionhistory", "uniqueGUID", "uniqueidentifier DEFAULT(NEWSEQUENTIALID())", tran, SprovMan)
        AddColumn("visitor", "uniqueGUID", "uniqueidentifier DEFAULT(NEWSEQUENTIALID())", tran, SprovMan)
        AddColumn("wifiscratchcode", "uniqueGUID", "uniqueidentifier DEFAULT(NEWSEQUENTIALID())", tran, SprovMan)
        AddColumn("wifiscratchcodelog", "uniqueGUID", "uniqueidentifier DEFAULT(NEWSEQUENTIALID())", tran, SprovMan)
        AddColumn("xmlconfigdata", "uniqueGUID", "uniqueidentifier DEFAULT(NEWSEQUENTIALID())", tran, SprovMan)

        ' These columns hold the GUIDs of the rows a link column points to, e.g.
        ' grouplocation.groupUniqueGUID for groupid. They have no default and stay NULL here.
        AddColumn("grouplocation", "groupUniqueGUID", "uniqueidentifier", tran, SprovMan)
        AddColumn("grouplocation", "locationUniqueGUID", "uniqueidentifier", tran, SprovMan)
        AddColumn("grouprolecommand", "groupUniqueGUID", "uniqueidentifier", tran, SprovMan)
        AddColumn("grouprolecommand", "rolecommandUniqueGUID", "uniqueidentifier", tran, SprovMan)
        AddColumn("hostfile", "hostUniqueGUID", "uniqueidentifier", tran, SprovMan)
        AddColumn("surveytoquestions", "surveyUniqueGUID", "uniqueidentifier", tran, SprovMan)
        AddColumn("surveytoquestions", "questionUniqueGUID", "uniqueidentifier", tran, SprovMan)
        AddColumn("usergroup", "userUniqueGUID", "uniqueidentifier", tran, SprovMan)
        AddColumn("usergroup", "groupUniqueGUID", "uniqueidentifier", tran, SprovMan)
        AddColumn("userlocation", "userUniqueGUID", "uniqueidentifier", tran, SprovMan)
        AddColumn("userlocation", "locationUniqueGUID", "uniqueidentifier", tran, SprovMan)
        AddColumn("userrolecommand", "userUniqueGUID", "uniqueidentifier", tran, SprovMan)
        AddColumn("userrolecommand", "rolecommandUniqueGUID", "uniqueidentifier", tran, SprovMan)
        AddColumn("[user]", "defaultlocationUniqueGUID", "uniqueidentifier", tran, SprovMan)
        AddColumn("[user]", "defaultgroupUniqueGUID", "uniqueidentifier", tran, SprovMan)
        AddColumn("visitoccasion", "visitorUniqueGUID", "uniqueidentifier", tran, SprovMan)
        AddColumn("visitoccasion", "hostUniqueGUID", "uniqueidentifier", tran, SprovMan)
        AddColumn("visitoccasion", "locationUniqueGUID", "uniqueidentifier", tran, SprovMan)
        AddColumn("visitoccasion", "groupvisitUniqueGUID", "uniqueidentifier", tran, SprovMan)
        AddColumn("visitoccasionhistory", "visitoccasionUniqueGUID", "uniqueidentifier", tran, SprovMan)
        AddColumn("visitoccasionhistory", "visitorUniqueGUID", "uniqueidentifier", tran, SprovMan)
        AddColumn("visitoccasionhistory", "hostUniqueGUID", "uniqueidentifier", tran, SprovMan)
        AddColumn("visitoccasionhistory", "locationUniqueGUID", "uniqueidentifier", tran, SprovMan)
        AddColumn("visitoccasionhistory", "groupvisitUniqueGUID", "uniqueidentifier", tran, SprovMan)
        AddColumn("wifiscratchcodelog", "wifiscratchcodeUniqueGUID", "uniqueidentifier", tran, SprovMan)
        AddColumn("wifiscratchcodelog", "visitorUniqueGUID", "uniqueidentifier", tran, SprovMan)

        ' timestamp columns are set by SQL Server itself, filled for existing rows when the column
        ' is added and changed on every insert and update.
        AddColumn("binaryconfigdata", "changedrowversion", "timestamp", tran, SprovMan)
        AddColumn("grouplocation", "changedrowversion", "timestamp", tran, SprovMan)
        AddColumn("grouprolecommand", "changedrowversion", "timestamp", tran, SprovMan)
        AddColumn("[group]", "changedrowversion", "timestamp", tran, SprovMan)
        AddColumn("groupvisit", "changedrowversion", "timestamp", tran, SprovMan)
        AddColumn("hostfile", "changedrowversion", "timestamp", tran, SprovMan)
        AddColumn("host", "changedrowversion", "timestamp", tran, SprovMan)
        AddColumn("location", "changedrowversion", "timestamp", tran, SprovMan)
        AddColumn("question", "changedrowversion", "timestamp", tran, SprovMan)
        AddColumn("survey", "changedrowversion", "timestamp", tran, SprovMan)
        AddColumn("surveytoquestions", "changedrowversion", "timestamp", tran, SprovMan)
        AddColumn("usergroup", "changedrowversion", "timestamp", tran, SprovMan)
        AddColumn("userlocation", "changedrowversion", "timestamp", tran, SprovMan)
        AddColumn("userrolecommand", "changedrowversion", "timestamp", tran, SprovMan)
        AddColumn("[user]", "changedrowversion", "timestamp", tran, SprovMan)
        AddColumn("visitoccasion", "changedrowversion", "timestamp", tran, SprovMan)
        AddColumn("visitoccasionhistory", "changedrowversion", "timestamp", tran, SprovMan)
        AddColumn("visitor", "changedrowversion", "timestamp", tran, SprovMan)
        AddColumn("wifiscratchcode", "changedrowversion", "timestamp", tran, SprovMan)
        AddColumn("wifiscratchcodelog", "changedrowversion", "timestamp", tran, SprovMan)
        AddColumn("xmlconfigdata", "changedrowversion", "timestamp", tran, SprovMan)

        'Update table data
        ExecuteQuery(String.Format("UPDATE [{0}] SET uniqueGUID = NEWID()", "binaryconfigdata".Replace("[", "").Replace("]", "")), tran, SprovMan)
        ' A NULL-able column added with a default leaves existing rows NULL, so each table's
        ' uniqueGUID is set here with NEWID(). Brackets are stripped from the name and written
        ' back, so [group] and [user] come out as [group] and [user] again.
        ExecuteQuery(String.Format("UPDATE [{0}] SET uniqueGUID = NEWID()", "grouplocation".Replace("[", "").Replace("]", "")), tran, SprovMan)
        ExecuteQuery(String.Format("UPDATE [{0}] SET uniqueGUID = NEWID()", "grouprolecommand".Replace("[", "").Replace("]", "")), tran, SprovMan)
        ExecuteQuery(String.Format("UPDATE [{0}] SET uniqueGUID = NEWID()", "[group]".Replace("[", "").Replace("]", "")), tran, SprovMan)
        ExecuteQuery(String.Format("UPDATE [{0}] SET uniqueGUID = NEWID()", "groupvisit".Replace("[", "").Replace("]", "")), tran, SprovMan)
        ExecuteQuery(String.Format("UPDATE [{0}] SET uniqueGUID = NEWID()", "hostfile".Replace("[", "").Replace("]", "")), tran, SprovMan)
        ExecuteQuery(String.Format("UPDATE [{0}] SET uniqueGUID = NEWID()", "host".Replace("[", "").Replace("]", "")), tran, SprovMan)
        ExecuteQuery(String.Format("UPDATE [{0}] SET uniqueGUID = NEWID()", "location".Replace("[", "").Replace("]", "")), tran, SprovMan)
        ExecuteQuery(String.Format("UPDATE [{0}] SET uniqueGUID = NEWID()", "question".Replace("[", "").Replace("]", "")), tran, SprovMan)
        ExecuteQuery(String.Format("UPDATE [{0}] SET uniqueGUID = NEWID()", "survey".Replace("[", "").Replace("]", "")), tran, SprovMan)
        ExecuteQuery(String.Format("UPDATE [{0}] SET uniqueGUID = NEWID()", "surveytoquestions".Replace("[", "").Replace("]", "")), tran, SprovMan)
        ExecuteQuery(String.Format("UPDATE [{0}] SET uniqueGUID = NEWID()", "usergroup".Replace("[", "").Replace("]", "")), tran, SprovMan)
        ExecuteQuery(String.Format("UPDATE [{0}] SET uniqueGUID = NEWID()", "userlocation".Replace("[", "").Replace("]", "")), tran, SprovMan)
        ExecuteQuery(String.Format("UPDATE [{0}] SET uniqueGUID = NEWID()", "userrolecommand".Replace("[", "").Replace("]", "")), tran, SprovMan)
        ExecuteQuery(String.Format("UPDATE [{0}] SET uniqueGUID = NEWID()", "[user]".Replace("[", "").Replace("]", "")), tran, SprovMan)
        ExecuteQuery(String.Format("UPDATE [{0}] SET uniqueGUID = NEWID()", "visitoccasion".Replace("[", "").Replace("]", "")), tran, SprovMan)
        ExecuteQuery(String.Format("UPDATE [{0}] SET uniqueGUID = NEWID()", "visitoccasionhistory".Replace("[", "").Replace("]", "")), tran, SprovMan)
        ExecuteQuery(String.Format("UPDATE [{0}] SET uniqueGUID = NEWID()", "visitor".Replace("[", "").Replace("]", "")), tran, SprovMan)
        ExecuteQuery(String.Format("UPDATE [{0}] SET uniqueGUID = NEWID()", "wifiscratchcode".Replace("[", "").Replace("]", "")), tran, SprovMan)
        ExecuteQuery(String.Format("UPDATE [{0}] SET uniqueGUID = NEWID()", "wifiscratchcodelog".Replace("[", "").Replace("]", "")), tran, SprovMan)
        ExecuteQuery(String.Format("UPDATE [{0}] SET uniqueGUID = NEWID()", "xmlconfigdata".Replace("[", "").Replace("]", "")), tran, SprovMan)

    End Sub


    ''' <summary>
    ''' Widens [user].password to nvarchar(max) and replaces each stored password with its encrypted
    ''' form. The ALTER runs first so the column has no length limit before the encrypted values are
    ''' written.
    ''' </summary>
    Private Sub UpgradeToVersion69(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)
        Dim statement As String = String.Empty

        'Change password field type (nvarchar(100) -> nvarchar(max))
        statement = "ALTER TABLE [user] ALTER COLUMN [password] [nvarchar](max) NULL;"
        ExecuteQuery(statement, tran, SprovMan)

        'Encrypt all password's
        statement = "SELECT * FROM [user] WHERE NOT [password] Is Null AND NOT [password]=''"
        ' Rows with a NULL or empty password are not read and keep their value.
        Dim dt As DataTable = GetDataTable(statement, tran, SprovMan, "User")

        Dim value As String
        ' A table that is Nothing or has no rows skips the loop and leaves the passwords as they
        ' are.
        If (Not dt Is Nothing) AndAlso dt.Rows.Count > 0 Then
            For Each dr As DataRow In dt.Rows
                ' Each password is encrypted on its own with Crpthlp.Encrypt and written back in a
                ' separate UPDATE.
                value = Alnovik.BusinessServices.Crpthlp.Encrypt(dr("password").ToString, "YOUR_ENCRYPTION_KEY")

                ' Single quotes in the encrypted text are doubled so the value stays one SQL
                ' string literal, e.g. ab'c becomes 'ab''c'; the id is read with CLng and written
                ' as a plain number.
                statement = String.Format("UPDATE [user] SET [password] = '{0}' WHERE id={1}", value.ToString.Replace("'", "''"), CLng(dr("id")).ToString)
                ExecuteQuery(statement, tran, SprovMan)
            Next
        End If
    End Sub


    ''' <summary>
    ''' Adds dnpath to host and [user], an AD same-logon flag to [user], and SMS and mail recipient
    ''' columns to both visit tables; each AddColumn call ignores errors.
    ''' </summary>
    Private Sub UpgradeToVersion70(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)
        AddColumn("host", "dnpath", "nvarchar(500)", tran, SprovMan)

        AddColumn("[user]", "enableadsamelogon", "smallint", tran, SprovMan)
        AddColumn("[user]", "dnpath", "nvarchar(500)", tran, SprovMan)

        AddColumn("visitoccasion", "smssentto", "nvarchar(256)", tran, SprovMan)
        AddColumn("visitoccasion", "mailsentto", "nvarchar(256)", tran, SprovMan)
        AddColumn("visitoccasionhistory", "smssentto", "nvarchar(256)", tran, SprovMan)
        AddColumn("visitoccasionhistory", "mailsentto", "nvarchar(256)", tran, SprovMan)

    End Sub

    ''' <summary>
    ''' Adds visitoccasionUniqueGUID to visitoccasion itself; step 68 added this column only to the
    ''' history table.
    ''' </summary>
    Private Sub UpgradeToVersion71(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)
        AddColumn("visitoccasion", "visitoccasionUniqueGUID", "uniqueidentifier", tran, SprovMan)
    End Sub

    ''' <summary>
    ''' Adds wifiexternallyid, nvarchar(50), to both visit tables.
    ''' </summary>
    Private Sub UpgradeToVersion72(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)
        AddColumn("visitoccasion", "wifiexternallyid", "nvarchar(50)", tran, SprovMan)
        AddColumn("visitoccasionhistory", "wifiexternallyid", "nvarchar(50)", tran, SprovMan)
    End Sub

    ''' <summary>
    ''' Adds visit status columns, runs the embedded sync scripts, and puts sync triggers on five
    ''' tables. The triggers write into the ASync table, so that table has to exist for any insert,
    ''' update or delete on those tables to succeed once the triggers are in place.
    ''' </summary>
    Private Sub UpgradeToVersion73(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)
        'add new columns
        AddColumn("visitoccasion", "visitorfoundstatus", "smallint", tran, SprovMan)
        ' isbadgeprinted is NULL-able with DEFAULT(0), so existing rows keep NULL while rows
        ' inserted without a value get 0.
        AddColumn("visitoccasion", "isbadgeprinted", "smallint DEFAULT(0)", tran, SprovMan)
        AddColumn("visitoccasion", "groupname", "nvarchar(200)", tran, SprovMan)

        AddColumn("visitoccasionhistory", "visitorfoundstatus", "smallint", tran, SprovMan)
        AddColumn("visitoccasionhistory", "isbadgeprinted", "smallint DEFAULT(0)", tran, SprovMan)
        AddColumn("visitoccasionhistory", "groupname", "nvarchar(200)", tran, SprovMan)

        'Execute scripts
        ExecuteScript("UpgradeToVersion73_Async.sql", tran, SprovMan)
        ' Each script is read from the assembly's embedded resources and split into commands by
        ' ExecuteScript, in the order listed.
        ExecuteScript("UpgradeToVersion73_Async_Location.sql", tran, SprovMan)
        ExecuteScript("UpgradeToVersion73_Async_User.sql", tran, SprovMan)
        ExecuteScript("UpgradeToVersion73_Async_Host.sql", tran, SprovMan)
        ExecuteScript("UpgradeToVersion73_Async_Visitor.sql", tran, SprovMan)
        ExecuteScript("UpgradeToVersion73_Async_VisitOccasion.sql", tran, SprovMan)
        ExecuteScript("UpgradeToVersion73_Async_CloudMessage.sql", tran, SprovMan)
        ExecuteScript("UpgradeToVersion73_Async_InsertAll.sql", tran, SprovMan)

        ' AddSyncTrigger strips brackets, so [user] gets a trigger named user_Sync_After_Trigger
        ' on table [user].
        AddSyncTrigger("location", tran, SprovMan)
        AddSyncTrigger("[user]", tran, SprovMan)
        AddSyncTrigger("host", tran, SprovMan)
        AddSyncTrigger("visitor", tran, SprovMan)
        AddSyncTrigger("visitoccasion", tran, SprovMan)

    End Sub

    ''' <summary>
    ''' Runs an updated visit sync script and creates userlog with named defaults: UniqueGUID gets a
    ''' sequential GUID and LogDateTime the server's current time.
    ''' </summary>
    Private Sub UpgradeToVersion74(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)
        'Execute scripts
        ExecuteScript("UpgradeToVersion74_Async_VisitOccasion.sql", tran, SprovMan)

        'Create table
        Dim statement = String.Empty
        ' The three statements are joined with semicolons into one command, with the CREATE first
        ' so the table exists before the two ALTERs add its defaults.
        statement += " CREATE TABLE [dbo].[userlog]( [ID] [bigint] IDENTITY(1, 1) Not NULL, [UniqueGUID] [uniqueidentifier] NULL, [LogDateTime] [DateTime] NULL, [UserId] [bigint] NULL, [SourceComputerIPAddress] [nvarchar](max) NULL, [SourceComputerName] [nvarchar](100) NULL, [TableName] [nvarchar](100) NULL, [TableID] [bigint] NULL, [UserLogTypeID] [bigint] NULL, [LogActionID] [bigint] NULL, [LogDescription] [nvarchar](max) NULL, CONSTRAINT [PK_userlog] PRIMARY KEY (ID));"
        statement += " ALTER TABLE [dbo].[userlog] ADD  CONSTRAINT [DF_userlog_uniqueGUID]  DEFAULT (newsequentialid()) FOR [UniqueGUID];"
        statement += " ALTER TABLE [dbo].[userlog] ADD  CONSTRAINT [DF_userlog_LogDateTime]  DEFAULT (getdate()) FOR [LogDateTime];"
        ExecuteQuery(statement, tran, SprovMan)
    End Sub


    ''' <summary>
    ''' Installs the anonymisation and history-delete procedures from the version 75 scripts.
    ''' </summary>
    Private Sub UpgradeToVersion75(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)
        'Execute scripts
        ExecuteScript("UpgradeToVersion75_sp_MakeAnonymous.sql", tran, SprovMan)
        ExecuteScript("UpgradeToVersion75_sp_VisitorHistoryDelete.sql", tran, SprovMan)
    End Sub


    ''' <summary>
    ''' Adds the isanonymoused flag to both visit tables first, then reinstalls the two procedures.
    ''' </summary>
    Private Sub UpgradeToVersion76(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)
        'add new columns
        AddColumn("visitoccasion", "isanonymoused", "smallint", tran, SprovMan)
        AddColumn("visitoccasionhistory", "isanonymoused", "smallint", tran, SprovMan)

        'Execute scripts
        ExecuteScript("UpgradeToVersion76_sp_MakeAnonymous.sql", tran, SprovMan)
        ExecuteScript("UpgradeToVersion76_sp_VisitorHistoryDelete.sql", tran, SprovMan)
    End Sub

    ''' <summary>
    ''' Reinstalls both procedures from the version 77 scripts.
    ''' </summary>
    Private Sub UpgradeToVersion77(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)
        'Execute scripts
        ExecuteScript("UpgradeToVersion77_sp_MakeAnonymous.sql", tran, SprovMan)
        ExecuteScript("UpgradeToVersion77_sp_VisitorHistoryDelete.sql", tran, SprovMan)
    End Sub

    ''' <summary>
    ''' Adds GDPR columns to both visit tables, sets gdprstate to 0 on every existing row and
    ''' reinstalls the history-delete procedure.
    ''' </summary>
    Private Sub UpgradeToVersion78(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)

        ' String.Format fills in the table and column names, giving ALTER TABLE visitoccasion ADD
        ' gdprstate smallint NULL, gdprdatetime datetime NULL spread over lines by vbCrLf.
        Dim addColumnVo As String = String.Format("ALTER TABLE  {0} ADD " & vbCrLf &
        "{1} smallint NULL," & vbCrLf &
        "{2} datetime NULL", "visitoccasion", "gdprstate", "gdprdatetime")

        Dim addColumnHist As String = String.Format("ALTER TABLE  {0} ADD " & vbCrLf &
                   "{1} smallint NULL," & vbCrLf &
                   "{2} datetime NULL", "visitoccasionhistory", "gdprstate", "gdprdatetime")

        ExecuteQuery(addColumnVo, tran, SprovMan)
        ExecuteQuery(addColumnHist, tran, SprovMan)

        'initial set GDPRState for all visitoccasions
        Dim statement As String = String.Format("UPDATE {0} SET {1} = 0", "visitoccasion", "gdprstate")

        ' Every existing row starts with gdprstate 0, the value step 80 selects when it applies
        ' the inactive-consent delete days.
        Dim statementHistory As String = String.Format("UPDATE {0} SET {1} = 0", "visitoccasionhistory", "gdprstate")

        ExecuteQuery(statement, tran, SprovMan)
        ExecuteQuery(statementHistory, tran, SprovMan)

        'Execute scripts
        ExecuteScript("UpgradeToVersion78_sp_VisitorHistoryDelete.sql", tran, SprovMan)
    End Sub

    ''' <summary>
    ''' Reinstalls the history-delete procedure from the version 79 script.
    ''' </summary>
    Private Sub UpgradeToVersion79(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)
        'Execute scripts
        ExecuteScript("UpgradeToVersion79_sp_VisitorHistoryDelete.sql", tran, SprovMan)
    End Sub

    ''' <summary>
    ''' Adds gdprdeletedays, reinstalls two procedures, then fills the new column from the current
    ''' GDPR settings when GDPR is switched on.
    ''' </summary>
    Private Sub UpgradeToVersion80(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)
        'add new columns
        Dim statement As String = String.Format("ALTER TABLE  {0} ADD " & vbCrLf &
                   "{1} bigint NULL", "visitoccasion", "gdprdeletedays")

        Dim statementHistory As String = String.Format("ALTER TABLE  {0} ADD " & vbCrLf &
                    "{1} bigint NULL", "visitoccasionhistory", "gdprdeletedays")

        ExecuteQuery(statement, tran, SprovMan)
        ExecuteQuery(statementHistory, tran, SprovMan)

        'Execute scripts
        ExecuteScript("UpgradeToVersion80_sp_MakeAnonymous.sql", tran, SprovMan)
        ExecuteScript("UpgradeToVersion80_sp_VisitorHistoryDelete.sql", tran, SprovMan)

        'Set GDPRDeleteDays for all visitoccasions
        Dim settings As GDPRSettings = Nothing
        ' BsGDPRSettingsGet runs on the same transaction and hands its settings back through
        ' Result.
        Dim manager As New BsGDPRSettingsGet(tran)
        manager.Execute()
        settings = manager.Result

        ' Without settings, or with GDPR not activated, gdprdeletedays stays NULL on every row.
        If settings IsNot Nothing AndAlso settings.GDPRActivated Then
            Dim newGDPRState1 As GDPRLegalStates = GDPRLegalStates.PersonConsentActive
            Dim newGDPRState0 As GDPRLegalStates = GDPRLegalStates.PersonConsentInactive

            ' gdprstate 1 is paired with PersonConsentActive and 0 with PersonConsentInactive. A
            ' state with no delete days gives a Nullable without a value, and its UPDATE is
            ' skipped.
            Dim gdprState1 As Nullable(Of Int64) = settings.GetHistoryDeleteDays(newGDPRState1)
            Dim gdprState0 As Nullable(Of Int64) = settings.GetHistoryDeleteDays(newGDPRState0)

            ' Example: with 30 days for active consent the text becomes UPDATE visitoccasion SET
            ' gdprdeletedays = 30 WHERE gdprstate IS NOT NULL AND gdprstate = 1, and the same for
            ' the history table.
            If gdprState1.HasValue Then
                'Set Active customer DeleteDays
                Dim statement1 As String = String.Format("UPDATE {0} SET" & vbCrLf &
                                                        "{1} = {2}" & vbCrLf &
                                                        "WHERE {3} IS NOT NULL " & vbCrLf &
                                                        "AND {4} = 1", "visitoccasion", "gdprdeletedays", gdprState1, "gdprstate", "gdprstate")

                Dim statementHistory1 As String = String.Format("UPDATE {0} SET" & vbCrLf &
                                                        "{1} = {2}" & vbCrLf &
                                                        "WHERE {3} IS NOT NULL " & vbCrLf &
                                                        "AND {4} = 1", "visitoccasionhistory", "gdprdeletedays", gdprState1, "gdprstate", "gdprstate")

                ExecuteQuery(statement1, tran, SprovMan)
                ExecuteQuery(statementHistory1, tran, SprovMan)
            End If

            ' Same update for rows with gdprstate 0, using the inactive-consent days.
            If gdprState0.HasValue Then
                'Set Inactive customer DeleteDays
                Dim statement0 As String = String.Format("UPDATE {0} SET" & vbCrLf &
                                                "{1} = {2}" & vbCrLf &
                                                "WHERE {3} IS NOT NULL " & vbCrLf &
                                                "AND {4} = 0", "visitoccasion", "gdprdeletedays", gdprState0, "gdprstate", "gdprstate")

                Dim statementHistory0 As String = String.Format("UPDATE {0} SET" & vbCrLf &
                                       "{1} = {2}" & vbCrLf &
                                       "WHERE {3} IS NOT NULL " & vbCrLf &
                                       "AND {4} = 0", "visitoccasionhistory", "gdprdeletedays", gdprState0, "gdprstate", "gdprstate")

                ExecuteQuery(statement0, tran, SprovMan)
                ExecuteQuery(statementHistory0, tran, SprovMan)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Adds adsettingid, nvarchar(50), to host.
    ''' </summary>
    Private Sub UpgradeToVersion81(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)

        'alter table host
        Dim alterTable As String = String.Format("ALTER TABLE  {0} ADD " & vbCrLf &
                    "{1} nvarchar(50) NULL", "host", "adsettingid")
        ExecuteQuery(alterTable, tran, SprovMan)

    End Sub

    ''' <summary>
    ''' Installs the visit status count procedure from the version 82 script; steps 83, 85, 91, 124
    ''' and 130 later run scripts for the same procedure name.
    ''' </summary>
    Private Sub UpgradeToVersion82(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)
        'Execute scripts
        ExecuteScript("UpgradeToVersion82_sp_GetVisitStatusCount.sql", tran, SprovMan)
    End Sub

    Private Sub UpgradeToVersion83(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)
        'Execute scripts
        ExecuteScript("UpgradeToVersion83_sp_GetVisitStatusCount.sql", tran, SprovMan)
    End Sub

    ''' <summary>
    ''' Installs two row version procedures; step 91 later drops procedures by these names.
    ''' </summary>
    Private Sub UpgradeToVersion84(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)
        'Execute scripts
        ExecuteScript("UpgradeToVersion84_sp_GetLastSyncRowVersion.sql", tran, SprovMan)
        ExecuteScript("UpgradeToVersion84_sp_GetRowVersionRange.sql", tran, SprovMan)
    End Sub

    Private Sub UpgradeToVersion85(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)
        'Execute scripts
        ExecuteScript("UpgradeToVersion85_sp_GetVisitStatusCount.sql", tran, SprovMan)
    End Sub

    ''' <summary>
    ''' Adds createdby, bigint, to both visit tables; existing rows hold NULL.
    ''' </summary>
    Private Sub UpgradeToVersion86(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)
        'insert new columns
        Dim statement As String = String.Format("ALTER TABLE {0}" & vbCrLf &
                                                "ADD {1} bigint NULL", "visitoccasion", "createdby")
        ExecuteQuery(statement, tran, SprovMan)

        Dim statementHistory As String = String.Format("ALTER TABLE {0}" & vbCrLf &
                                                "ADD {1} bigint NULL", "visitoccasionhistory", "createdby")
        ExecuteQuery(statementHistory, tran, SprovMan)
    End Sub

    ''' <summary>
    ''' Deletes visits and history rows whose locationid has no matching location. Rows with NULL
    ''' locationid are deleted too, since NOT EXISTS finds no location whose id equals NULL.
    ''' </summary>
    Private Sub UpgradeToVersion87(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)
        'execute query
        Dim query As String = "DELETE FROM [visitoccasion] WHERE NOT EXISTS (SELECT id FROM [location] WHERE [location].id = [visitoccasion].[locationid]);"
        Dim historyQuery As String = "DELETE FROM [visitoccasionhistory] WHERE NOT EXISTS (SELECT id FROM [location] WHERE [location].[id] = [visitoccasionhistory].[locationid]);"

        ExecuteQuery(query, tran, SprovMan)
        ExecuteQuery(historyQuery, tran, SprovMan)
    End Sub

    ''' <summary>
    ''' Removes the sync triggers, gives ASync a TableRowVersion column, installs the version 88
    ''' scripts, and finally inserts a grouprolecommand row granting _admin_cloud_settings to group
    ''' 1 with an identity-generated id.
    ''' </summary>
    Private Sub UpgradeToVersion88(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)

        'drop triggers
        DropSyncTrigger("location", tran, SprovMan)
        ' DropSyncTrigger ignores errors, so a trigger that does not exist under the given name
        ' does not stop the step.
        DropSyncTrigger("[user]", tran, SprovMan)
        DropSyncTrigger("host", tran, SprovMan)
        DropSyncTrigger("visitor", tran, SprovMan)
        DropSyncTrigger("visitoccasion", tran, SprovMan)
        DropSyncTrigger("CloudMessage", tran, SprovMan)

        'Add Property
        AddColumn("ASync", "TableRowVersion", "bigint", tran, SprovMan)

        'Execute scripts
        ExecuteScript("UpgradeToVersion88_sp_Async_Add.sql", tran, SprovMan)
        ExecuteScript("UpgradeToVersion88_User_Import.sql", tran, SprovMan)

        'Add "admin" right for create/update CloudSettings
        ExecuteQuery("INSERT INTO [dbo].[grouprolecommand] ([groupid], [rolecommandid], [rolecommandtype]) VALUES (1, N'_admin_cloud_settings', N'__admin')", tran, SprovMan)

    End Sub

    ''' <summary>
    ''' Reinstalls six visit deletion and anonymisation procedures from the version 89 scripts.
    ''' </summary>
    Private Sub UpgradeToVersion89(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)
        'Execute scripts
        ExecuteScript("UpgradeToVersion89_sp_MakeAnonymous.sql", tran, SprovMan)
        ExecuteScript("UpgradeToVersion89_sp_VisitOccasion_DeleteByHost.sql", tran, SprovMan)
        ExecuteScript("UpgradeToVersion89_sp_VisitOccasion_DeleteByLocation.sql", tran, SprovMan)
        ExecuteScript("UpgradeToVersion89_sp_VisitOccasion_DeleteByVisitor.sql", tran, SprovMan)
        ExecuteScript("UpgradeToVersion89_sp_VisitOccasion_DeleteOlderPrebooked.sql", tran, SprovMan)
        ExecuteScript("UpgradeToVersion89_sp_VisitorHistoryDelete.sql", tran, SprovMan)
    End Sub

    ''' <summary>
    ''' Drops the trigger on [user] by the unbracketed name AddSyncTrigger gave it, then installs a
    ''' new Async add script.
    ''' </summary>
    Private Sub UpgradeToVersion90(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)

        DropSyncTrigger("user", tran, SprovMan)

        'Execute scripts
        ExecuteScript("UpgradeToVersion90_sp_Async_Add.sql", tran, SprovMan)

    End Sub

    ''' <summary>
    ''' Moves sync tracking into the tables themselves. Every synced table gets isrowdeleted,
    ''' needtosync and syncrowversion, all rows are marked for sync, the old procedures and the
    ''' ASync table are dropped, a group named Mobile user (only) is added with a fixed uniqueGUID
    ''' and two mobile commands, and new sync procedures are installed.
    ''' </summary>
    Private Sub UpgradeToVersion91(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)

        'AddAsyncColumn by table
        AddAsyncColumn("location", tran, SprovMan)
        AddAsyncColumn("[user]", tran, SprovMan)
        AddAsyncColumn("host", tran, SprovMan)
        AddAsyncColumn("visitor", tran, SprovMan)
        AddAsyncColumn("visitoccasion", tran, SprovMan)
        AddAsyncColumn("visitoccasionhistory", tran, SprovMan)
        AddAsyncColumn("CloudMessage", tran, SprovMan)

        'helper tables
        AddAsyncColumn("[group]", tran, SprovMan)
        AddAsyncColumn("grouplocation", tran, SprovMan)
        AddAsyncColumn("grouprolecommand", tran, SprovMan)
        AddAsyncColumn("usergroup", tran, SprovMan)
        AddAsyncColumn("userlocation", tran, SprovMan)
        AddAsyncColumn("userrolecommand", tran, SprovMan)

        'add car registration columns
        AddColumn("visitor", "carregistrationno", "nvarchar(100) NULL", tran, SprovMan)
        ' AddColumn puts dataType right after the column name, so 'nvarchar(100) NULL' is written
        ' into the ALTER as it stands; these two calls ignore errors like every AddColumn call.
        AddColumn("host", "carregistrationno", "nvarchar(100) NULL", tran, SprovMan)

        'Initialization tables needtosync to 1 and isrowdeleted to 0
        Dim statement As String = String.Empty
        ' One command is built up: each String.Format puts the text so far plus a line break in
        ' front of the next statement, so the final text runs the statements in the order added.
        ' Existing rows get isrowdeleted 0 and needtosync 1, while AddAsyncColumn's defaults only
        ' apply to rows inserted later.
        statement = String.Format("{0} UPDATE {1} SET {2}=0, {3}=1;", statement & Environment.NewLine, "location", "isrowdeleted", "needtosync")
        statement = String.Format("{0} UPDATE {1} SET {2}=0, {3}=1;", statement & Environment.NewLine, "[user]", "isrowdeleted", "needtosync")
        statement = String.Format("{0} UPDATE {1} SET {2}=0, {3}=1;", statement & Environment.NewLine, "host", "isrowdeleted", "needtosync")
        statement = String.Format("{0} UPDATE {1} SET {2}=0, {3}=1;", statement & Environment.NewLine, "visitor", "isrowdeleted", "needtosync")
        statement = String.Format("{0} UPDATE {1} SET {2}=0, {3}=1;", statement & Environment.NewLine, "visitoccasion", "isrowdeleted", "needtosync")
        statement = String.Format("{0} UPDATE {1} SET {2}=0, {3}=1;", statement & Environment.NewLine, "visitoccasionhistory", "isrowdeleted", "needtosync")
        statement = String.Format("{0} UPDATE {1} SET {2}=0, {3}=1;", statement & Environment.NewLine, "CloudMessage", "isrowdeleted", "needtosync")
        'set helper tables
        statement = String.Format("{0} UPDATE {1} SET {2}=0, {3}=1;", statement & Environment.NewLine, "[group]", "isrowdeleted", "needtosync")
        statement = String.Format("{0} UPDATE {1} SET {2}=0, {3}=1;", statement & Environment.NewLine, "grouplocation", "isrowdeleted", "needtosync")
        statement = String.Format("{0} UPDATE {1} SET {2}=0, {3}=1;", statement & Environment.NewLine, "grouprolecommand", "isrowdeleted", "needtosync")
        statement = String.Format("{0} UPDATE {1} SET {2}=0, {3}=1;", statement & Environment.NewLine, "usergroup", "isrowdeleted", "needtosync")
        statement = String.Format("{0} UPDATE {1} SET {2}=0, {3}=1;", statement & Environment.NewLine, "userlocation", "isrowdeleted", "needtosync")
        statement = String.Format("{0} UPDATE {1} SET {2}=0, {3}=1;", statement & Environment.NewLine, "userrolecommand", "isrowdeleted", "needtosync")

        'drop old SP
        statement = String.Format("{0} DROP PROCEDURE [sp_Async_Add_TableIDs];", statement & Environment.NewLine)
        ' The old procedures are dropped by name; DROP PROCEDURE raises an error for a name that
        ' does not exist.
        statement = String.Format("{0} DROP PROCEDURE [sp_Async_Add_TableRowVersion];", statement & Environment.NewLine)
        statement = String.Format("{0} DROP PROCEDURE [usp_sync_CloudMessage];", statement & Environment.NewLine)
        statement = String.Format("{0} DROP PROCEDURE [usp_sync_Host];", statement & Environment.NewLine)
        statement = String.Format("{0} DROP PROCEDURE [usp_sync_Location];", statement & Environment.NewLine)
        statement = String.Format("{0} DROP PROCEDURE [usp_sync_User];", statement & Environment.NewLine)
        statement = String.Format("{0} DROP PROCEDURE [usp_sync_VisitOccasion];", statement & Environment.NewLine)
        statement = String.Format("{0} DROP PROCEDURE [usp_sync_Visitor];", statement & Environment.NewLine)
        statement = String.Format("{0} DROP PROCEDURE [sp_GetLastSyncRowVersion];", statement & Environment.NewLine)
        statement = String.Format("{0} DROP PROCEDURE [sp_GetRowVersionRange];", statement & Environment.NewLine)

        'drop old TABLE
        statement = String.Format("{0} DROP TABLE [Async];", statement & Environment.NewLine)

        'Add new group and rights
        statement = String.Format("{0} " & vbCrLf &
                                  "DECLARE @groupId BigInt;" & vbCrLf &
                                  "INSERT INTO [group] ([uniqueGUID], [groupname]) VALUES (N'8FEF37E7-62A8-4902-ABA7-9538AF67AE77', N'Mobile user (only)');" & vbCrLf &
                                  "SELECT @groupId=@@IDENTITY" & vbCrLf &
                                  "INSERT INTO [dbo].[grouprolecommand] ([groupid], [rolecommandid], [rolecommandtype]) VALUES (@groupId, N'_mobile_emergency_list', N'__mobile');" & vbCrLf &
                                  "INSERT INTO [dbo].[grouprolecommand] ([groupid], [rolecommandid], [rolecommandtype]) VALUES (@groupId, N'_mobile_prebook_visitor', N'__mobile');", statement & Environment.NewLine)

        ' Link rows whose group or user no longer exists are flagged with isrowdeleted 1 and
        ' needtosync 1 instead of being removed.
        statement = String.Format("{0}" & vbCrLf &
                                  "UPDATE [grouplocation] SET [isrowdeleted]=1, [needtosync]=1 WHERE NOT EXISTS(SELECT [id] FROM [group] WHERE [group].[id] = [grouplocation].[groupid]);" & vbCrLf &
                                  "UPDATE [grouprolecommand] SET [isrowdeleted]=1, [needtosync]=1 WHERE NOT EXISTS(SELECT [id] FROM [group] WHERE [group].[id] = [grouprolecommand].[groupid]);" & vbCrLf &
                                  "UPDATE [usergroup] SET [isrowdeleted]=1, [needtosync]=1 WHERE NOT EXISTS(SELECT [id] FROM [user] WHERE [user].[id] = [usergroup].[userid]);" & vbCrLf &
                                  "UPDATE [userlocation] SET [isrowdeleted]=1, [needtosync]=1 WHERE NOT EXISTS(SELECT [id] FROM [user] WHERE [user].[id] = [userlocation].[userid]);" & vbCrLf &
                                  "UPDATE [userrolecommand] SET [isrowdeleted]=1, [needtosync]=1 WHERE NOT EXISTS(SELECT [id] FROM [user] WHERE [user].[id] = [userrolecommand].[userid]);", statement & Environment.NewLine)

        ' The whole text, from the row updates through the drops, the new group and the orphan
        ' flags, is sent as one command.
        ExecuteQuery(statement, tran, SprovMan)

        'execute function and sp
        ExecuteScript("UpgradeToVersion91_sp_Async_GetLastSyncRowVersion.sql", tran, SprovMan)
        ' The scripts run after the batch, once the sync columns exist and the old procedures are
        ' gone.
        ExecuteScript("UpgradeToVersion91_sp_GetVisitStatusCount.sql", tran, SprovMan)
        ExecuteScript("UpgradeToVersion91_sp_MakeAnonymous.sql", tran, SprovMan)
        ExecuteScript("UpgradeToVersion91_sp_VisitOccasion_DeleteByHost.sql", tran, SprovMan)
        ExecuteScript("UpgradeToVersion91_sp_VisitOccasion_DeleteByLocation.sql", tran, SprovMan)
        ExecuteScript("UpgradeToVersion91_sp_VisitOccasion_DeleteByVisitor.sql", tran, SprovMan)
        ExecuteScript("UpgradeToVersion91_sp_VisitOccasion_DeleteOlderPrebooked.sql", tran, SprovMan)
        ExecuteScript("UpgradeToVersion91_sp_VisitorHistoryDelete.sql", tran, SprovMan)

        'execute functions async
        ExecuteScript("UpgradeToVersion91_usp_Async_CloudMessage.sql", tran, SprovMan)
        ExecuteScript("UpgradeToVersion91_usp_Async_Commit.sql", tran, SprovMan)
        ExecuteScript("UpgradeToVersion91_usp_Async_Host.sql", tran, SprovMan)
        ExecuteScript("UpgradeToVersion91_usp_Async_Location.sql", tran, SprovMan)
        ExecuteScript("UpgradeToVersion91_usp_Async_User.sql", tran, SprovMan)
        ExecuteScript("UpgradeToVersion91_usp_Async_VisitOccasion.sql", tran, SprovMan)
        ExecuteScript("UpgradeToVersion91_usp_Async_Visitor.sql", tran, SprovMan)
        ExecuteScript("UpgradeToVersion91_usp_User_Import.sql", tran, SprovMan)

    End Sub

    ''' <summary>
    ''' Adds starttime to both visit tables and fills visitoccasion.starttime from starttime2; the
    ''' history table's new column is left NULL.
    ''' </summary>
    Private Sub UpgradeToVersion92(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)

        AddColumn("visitoccasion", "starttime", "datetime NULL", tran, SprovMan)
        AddColumn("visitoccasionhistory", "starttime", "datetime NULL", tran, SprovMan)

        'Initialization starttime
        Dim statement As String = String.Empty
        ' The formatted text reads UPDATE visitoccasion SET starttime = starttime2 WHERE
        ' starttime2 IS NOT NULL.
        statement = String.Format("UPDATE {0} SET " & vbCrLf &
                                  "{1} = {2} " & vbCrLf &
                                  "WHERE {3} IS NOT NULL", "visitoccasion", "starttime", "starttime2", "starttime2")
        ExecuteQuery(statement, tran, SprovMan)

    End Sub

    ''' <summary>
    ''' Reinstalls the anonymisation procedure and installs the next-day auto logout procedure.
    ''' </summary>
    Private Sub UpgradeToVersion93(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)

        'Execute scripts
        ExecuteScript("UpgradeToVersion93_sp_MakeAnonymous.sql", tran, SprovMan)
        ExecuteScript("UpgradeToVersion93_sp_NextDayAutoLoggedOut.sql", tran, SprovMan)

    End Sub

    ''' <summary>
    ''' Adds nine smallint flags to host in one ALTER, named is…locallychanged for the host fields.
    ''' Only the first two say NULL explicitly; the rest take the server's default nullability.
    ''' </summary>
    Private Sub UpgradeToVersion94(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)

        'AddColumns
        Dim statement As String = String.Format("ALTER TABLE {0}" & vbCrLf &
                                                "ADD {1} smallint NULL," & vbCrLf &
                                                "{2} smallint NULL," & vbCrLf &
                                                "{3} smallint ," & vbCrLf &
                                                "{4} smallint," & vbCrLf &
                                                "{5} smallint," & vbCrLf &
                                                "{6} smallint," & vbCrLf &
                                                "{7} smallint," & vbCrLf &
                                                "{8} smallint," & vbCrLf &
                                                "{9} smallint", "host", "isfullnamelocallychanged", "isemaillocallychanged", "isdepartmentlocallychanged", "islocationlocallychanged",
                                                "isphonenumberlocallychanged", "iscellphonelocallychanged", "iscompanylocallychanged", "isusernamelocallychanged", "ishostimagelocallychanged")

        ExecuteQuery(statement, tran, SprovMan)

    End Sub

    ''' <summary>
    ''' Reinstalls the history-delete procedure from the version 95 script.
    ''' </summary>
    Private Sub UpgradeToVersion95(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)

        'Execute scripts
        ExecuteScript("UpgradeToVersion95_sp_VisitorHistoryDelete.sql", tran, SprovMan)

    End Sub

    ''' <summary>
    ''' Adds visitorbadgeid, nvarchar(100), to both visit tables with one command each.
    ''' </summary>
    Private Sub UpgradeToVersion96(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)

        'Add columns
        Dim statement As String = String.Format("ALTER TABLE {0}" & vbCrLf &
                                "ADD {1} nvarchar(100) NULL", "visitoccasion", "visitorbadgeid")

        ExecuteQuery(statement, tran, SprovMan)

        Dim statementHistory As String = String.Format("ALTER TABLE {0}" & vbCrLf &
                                                       "ADD {1} nvarchar(100) NULL", "visitoccasionhistory", "visitorbadgeid")

        ExecuteQuery(statementHistory, tran, SprovMan)

    End Sub

    ''' <summary>
    ''' Creates surveylocation and links every survey to every location.
    ''' </summary>
    Private Sub UpgradeToVersion97(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)

        'CREATE table
        Dim statement As String = "CREATE TABLE [dbo].[surveylocation](" &
                                    " [Id] [bigint] IDENTITY(1,1) NOT NULL," &
                                    " [surveyid] [bigint] NULL," &
                                    " [locationid] [bigint] NULL," &
                                    " [uniqueGUID] [uniqueidentifier] NULL," &
                                    " [surveyUniqueGUID] [uniqueidentifier] NULL," &
                                    " [locationUniqueGUID] [uniqueidentifier] NULL," &
                                    " [changedrowversion] [timestamp] NOT NULL," &
                                    " CONSTRAINT [PK_surveyLocation] PRIMARY KEY (id)" &
                                    ") ON [PRIMARY]" &
                                    " ALTER TABLE [dbo].[surveylocation] ADD DEFAULT (newsequentialid()) FOR [uniqueGUID] "

        ' The table, its primary key and the sequential GUID default go in one command;
        ' changedrowversion is NOT NULL but a timestamp, so the server fills it.
        ExecuteQuery(statement, tran, SprovMan)

        'helper table
        Dim statementInsert As String = String.Format("INSERT INTO {0} ({1}, {2}) 
											SELECT {3}.{4}, {5}.{6} 
											FROM {7} CROSS JOIN {8}",
                                                      "surveylocation", "surveyid", "locationid", "survey", "id", "location", "id", "survey", "location")

        ' CROSS JOIN pairs every survey with every location, e.g. 2 surveys and 3 locations give 6
        ' rows; the GUID link columns stay NULL, while uniqueGUID gets its default.
        ExecuteQuery(statementInsert, tran, SprovMan)

    End Sub


    ''' <summary>
    ''' Reinstalls the history-delete procedure from the version 98 script.
    ''' </summary>
    Private Sub UpgradeToVersion98(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)

        'Execute scripts
        ExecuteScript("UpgradeToVersion98_sp_VisitorHistoryDelete.sql", tran, SprovMan)

    End Sub

    ''' <summary>
    ''' Reinstalls the anonymisation procedure from the version 99 script.
    ''' </summary>
    Private Sub UpgradeToVersion99(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)

        'Execute scripts
        ExecuteScript("UpgradeToVersion99_sp_MakeAnonymous.sql", tran, SprovMan)

    End Sub

    ''' <summary>
    ''' Creates visitorsurveyhistory for question and answer text per visit and survey, with a
    ''' sequential GUID default and a row version column.
    ''' </summary>
    Private Sub UpgradeToVersion100(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)
        Dim statement = "CREATE TABLE [dbo].[visitorsurveyhistory]( [Id] [bigint] IDENTITY(1,1) NOT NULL, [visitoccasionid] [bigint] NULL, [surveyid] [bigint] NULL, [questiontext] [ntext] NULL, [answertext] [ntext] NULL, [uniqueGUID] [uniqueidentifier] NULL DEFAULT (newsequentialid()), [visitoccasionUniqueGUID] [uniqueidentifier] NULL, [surveyUniqueGUID] [uniqueidentifier] NULL, [questionUniqueGUID] [uniqueidentifier] NULL, [changedrowversion] [timestamp] NOT NULL, CONSTRAINT [PK_visitorsurveyhistory] PRIMARY KEY (id)) ON [PRIMARY] "
        ExecuteQuery(statement, tran, SprovMan)

    End Sub

    ''' <summary>
    ''' Gives each user the _user_create_host_from_signin_page right unless they already have a row
    ''' for it, so running the statement twice adds no duplicates.
    ''' </summary>
    Private Sub UpgradeToVersion101(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)
        Dim statement = "insert into [dbo].[userrolecommand] ([userid],[rolecommandid],[rolecommandtype]) select  id [userid],'_user_create_host_from_signin_page' [rolecommandid],'__user' [rolecommandtype] from [dbo].[user] where id not in (select userid from [dbo].[userrolecommand] where [rolecommandid]='_user_create_host_from_signin_page')"

        ExecuteQuery(statement, tran, SprovMan)
    End Sub

    ''' <summary>
    ''' Adds visitorrcopinnumber to visitoccasion only when INFORMATION_SCHEMA shows no such column,
    ''' so the step passes on a database that already has it.
    ''' </summary>
    Private Sub UpgradeToVersion102(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)
        ' The table name fills {0} and {2}, the column name {1} and {3}; the check matches on
        ' table name alone, in any schema.
        Dim statement As String = String.Format("If Not EXISTS( SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME ='{0}' AND COLUMN_NAME = '{1}' ) BEGIN  ALTER TABLE {2}" & vbCrLf &
                                                "  ADD {3} varchar(4) NULL End ;", "visitoccasion", "visitorrcopinnumber", "visitoccasion", "visitorrcopinnumber")
        ExecuteQuery(statement, tran, SprovMan)

    End Sub

    ''' <summary>
    ''' Same guarded add for the history table.
    ''' </summary>
    Private Sub UpgradeToVersion103(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)
        Dim statement As String = String.Format("If Not EXISTS( SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME ='{0}' AND COLUMN_NAME = '{1}' ) BEGIN  ALTER TABLE {2}" & vbCrLf &
                                                "  ADD {3} varchar(4) NULL End ;", "visitoccasionhistory", "visitorrcopinnumber", "visitoccasionhistory", "visitorrcopinnumber")
        ExecuteQuery(statement, tran, SprovMan)
    End Sub

    ''' <summary>
    ''' Installs the procedure from the version 104 script for deleting visits by host.
    ''' </summary>
    Private Sub UpgradeToVersion104(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)
        'Execute scripts
        ExecuteScript("UpgradeToVersion104_sp_VisitOccasion_DeleteByHostIn.sql", tran, SprovMan)
    End Sub

    ''' <summary>
    ''' Grants _user_quick_add_group to both default groups; the ids come from identity.
    ''' </summary>
    Private Sub UpgradeToVersion105(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)
        ExecuteQuery("INSERT INTO [dbo].[grouprolecommand] ([groupid], [rolecommandid], [rolecommandtype]) VALUES (1, N'_user_quick_add_group', N'__user')", tran, SprovMan)
        ExecuteQuery("INSERT INTO [dbo].[grouprolecommand] ([groupid], [rolecommandid], [rolecommandtype]) VALUES (2, N'_user_quick_add_group', N'__user')", tran, SprovMan)
    End Sub

    ''' <summary>
    ''' Adds sender and chat columns to CloudMessage, then installs the CloudMessage sync procedure
    ''' after the columns exist.
    ''' </summary>
    Private Sub UpgradeToVersion106(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)


        ' The wide indentation is only whitespace inside the SQL text; the four names fill {1} to
        ' {4}.
        Dim cmd As String = String.Format("ALTER TABLE {0}" & vbCrLf &
                                          "                                                      ADD {1} [bigint] NULL," & vbCrLf &
                                          "                                                          {2} [uniqueidentifier] NULL," & vbCrLf &
                                          "                                                          {3} [nvarchar](50) NULL," & vbCrLf &
                                          "                                                          {4} [smallint] NULL", "CloudMessage", "SenderUserID", "SenderUserUniqueGUID", "SendType", "IsChatSMS")


        ExecuteQuery(cmd, tran, SprovMan)

        'EXECUTE script
        ExecuteScript("UpgradeToVersion106_usp_Async_CloudMessage.sql", tran, SprovMan)

    End Sub


    ''' <summary>
    ''' Installs the version 107 last-sync-row-version procedure.
    ''' </summary>
    Private Sub UpgradeToVersion107(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)
        ExecuteScript("UpgradeToVersion107_sp_Async_GetLastSyncRowVersion.sql", tran, SprovMan)
    End Sub

    ''' <summary>
    ''' Installs the version 108 CloudMessage sync procedure.
    ''' </summary>
    Private Sub UpgradeToVersion108(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)
        ExecuteScript("UpgradeToVersion108_usp_Async_CloudMessage.sql", tran, SprovMan)
    End Sub


    ''' <summary>
    ''' Creates tempvisitoccasion with host, prebook date and meeting name, all NOT NULL.
    ''' </summary>
    Private Sub UpgradeToVersion109(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)
        Dim statement As String = "CREATE TABLE [dbo].[tempvisitoccasion]( [Id] [bigint] IDENTITY(1,1) NOT NULL, [hostid] [bigint] Not NULL, [preebookvisitdate] [DateTime] Not NULL, [meetingName] [nvarchar](300) Not NULL, CONSTRAINT [PK_tempvisitoccasion] PRIMARY KEY (id)) ON [PRIMARY] "

        ExecuteQuery(statement, tran, SprovMan)
    End Sub

    ''' <summary>
    ''' Reinstalls the older-prebooked deletion procedure from the version 110 script.
    ''' </summary>
    Private Sub UpgradeToVersion110(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)
        'Execute scripts
        ExecuteScript("UpgradeToVersion110_sp_VisitOccasion_DeleteOlderPrebooked.sql", tran, SprovMan)
    End Sub

    ''' <summary>
    ''' Reinstalls the same procedure from the version 111 script.
    ''' </summary>
    Private Sub UpgradeToVersion111(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)
        'Execute scripts
        ExecuteScript("UpgradeToVersion111_sp_VisitOccasion_DeleteOlderPrebooked.sql", tran, SprovMan)
    End Sub
    ''' <summary>
    ''' Adds two access group columns to both visit tables, each guarded by its own
    ''' INFORMATION_SCHEMA check, so columns already present are skipped one by one.
    ''' </summary>
    Private Sub UpgradeToVersion112(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)
        Dim statement As String = String.Format("If Not EXISTS( SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME ='{0}' AND COLUMN_NAME = '{1}' ) BEGIN  ALTER TABLE {2}" & vbCrLf &
                                                "  ADD {3} int NULL End ;", "visitoccasion", "accessgroupvisitorid", "visitoccasion", "accessgroupvisitorid")
        ExecuteQuery(statement, tran, SprovMan)

        statement = String.Format("If Not EXISTS( SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME ='{0}' AND COLUMN_NAME = '{1}' ) BEGIN  ALTER TABLE {2}" & vbCrLf &
                                  "  ADD {3} varchar(50) NULL End ;", "visitoccasion", "accessgroupvisitorname", "visitoccasion", "accessgroupvisitorname")
        ExecuteQuery(statement, tran, SprovMan)

        statement = String.Format("If Not EXISTS( SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME ='{0}' AND COLUMN_NAME = '{1}' ) BEGIN  ALTER TABLE {2}" & vbCrLf &
                                  "  ADD {3} int NULL End ;", "visitoccasionhistory", "accessgroupvisitorid", "visitoccasionhistory", "accessgroupvisitorid")
        ExecuteQuery(statement, tran, SprovMan)

        statement = String.Format("If Not EXISTS( SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME ='{0}' AND COLUMN_NAME = '{1}' ) BEGIN  ALTER TABLE {2}" & vbCrLf &
                                  "  ADD {3} varchar(50) NULL End ;", "visitoccasionhistory", "accessgroupvisitorname", "visitoccasionhistory", "accessgroupvisitorname")
        ExecuteQuery(statement, tran, SprovMan)
    End Sub
    ''' <summary>
    ''' Adds isassignaccessgrouprightstohost, int, to visitoccasion when it is not there.
    ''' </summary>
    Private Sub UpgradeToVersion113(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)
        Dim statement = String.Format("If Not EXISTS( SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME ='{0}' AND COLUMN_NAME = '{1}' ) BEGIN  ALTER TABLE {2}" & vbCrLf &
                                      "  ADD {3} int NULL End ;", "visitoccasion", "isassignaccessgrouprightstohost", "visitoccasion", "isassignaccessgrouprightstohost")
        ExecuteQuery(statement, tran, SprovMan)
    End Sub
    ''' <summary>
    ''' Installs the next-day logout and visit sync procedures from the version 114 scripts.
    ''' </summary>
    Private Sub UpgradeToVersion114(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)
        'Execute scripts
        ExecuteScript("UpgradeToVersion114_sp_NextDayAutoLoggedOut.sql", tran, SprovMan)

        ExecuteScript("UpgradeToVersion114_usp_Async_VisitOccasion.sql", tran, SprovMan)

    End Sub
    ''' <summary>
    ''' Adds two visitoccasion columns. issignoutmessagesent is NULL-able with DEFAULT(1), so
    ''' existing rows hold NULL while rows inserted without a value get 1.
    ''' </summary>
    Private Sub UpgradeToVersion115(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)
        Dim statement As String = String.Format("ALTER TABLE {0}" & vbCrLf &
                                                "ADD {1} bigint NULL", "visitoccasion", "visitorrcocardidentity")
        ExecuteQuery(statement, tran, SprovMan)
        statement = String.Format("ALTER TABLE {0}" & vbCrLf &
                                  "ADD {1} smallint NULL Default(1)", "visitoccasion", "issignoutmessagesent")
        ExecuteQuery(statement, tran, SprovMan)

    End Sub


    ''' <summary>
    ''' Adds isrcovirtualcard to visitoccasion.
    ''' </summary>
    Private Sub UpgradeToVersion116(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)
        Dim statement As String = String.Format("ALTER TABLE {0}" & vbCrLf &
                                                "ADD {1} smallint NULL", "visitoccasion", "isrcovirtualcard")
        ExecuteQuery(statement, tran, SprovMan)
    End Sub

    ''' <summary>
    ''' Adds sync columns to the survey tables, marks all their rows for sync and installs the
    ''' matching sync procedures and a new last-sync-row-version procedure.
    ''' </summary>
    Private Sub UpgradeToVersion117(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)

        'add async columns
        AddAsyncColumn("question", tran, SprovMan)
        AddAsyncColumn("survey", tran, SprovMan)
        AddAsyncColumn("surveylocation", tran, SprovMan)
        AddAsyncColumn("surveytoquestions", tran, SprovMan)
        AddAsyncColumn("visitorsurveyhistory", tran, SprovMan)


        ' Same batch building as in step 91: five UPDATE statements joined into one command.
        Dim statement As String = String.Empty
        'set others tables
        statement = String.Format("{0} UPDATE {1} SET {2}=0, {3}=1;", statement & Environment.NewLine, "question", "isrowdeleted", "needtosync")
        statement = String.Format("{0} UPDATE {1} SET {2}=0, {3}=1;", statement & Environment.NewLine, "survey", "isrowdeleted", "needtosync")
        statement = String.Format("{0} UPDATE {1} SET {2}=0, {3}=1;", statement & Environment.NewLine, "surveylocation", "isrowdeleted", "needtosync")
        statement = String.Format("{0} UPDATE {1} SET {2}=0, {3}=1;", statement & Environment.NewLine, "surveytoquestions", "isrowdeleted", "needtosync")
        statement = String.Format("{0} UPDATE {1} SET {2}=0, {3}=1;", statement & Environment.NewLine, "visitorsurveyhistory", "isrowdeleted", "needtosync")


        ExecuteQuery(statement, tran, SprovMan)

        ' The scripts run after the sync columns and row flags are in place.
        ExecuteScript("UpgradeToVersion117_usp_Async_VisitOccasion.sql", tran, SprovMan)
        ExecuteScript("UpgradeToVersion117_usp_Async_Question.sql", tran, SprovMan)
        ExecuteScript("UpgradeToVersion117_usp_Async_Survey.sql", tran, SprovMan)
        ExecuteScript("UpgradeToVersion117_usp_Async_SurveyLocation.sql", tran, SprovMan)
        ExecuteScript("UpgradeToVersion117_usp_Async_SurveytoQuestions.sql", tran, SprovMan)
        ExecuteScript("UpgradeToVersion117_usp_Async_VisitorSurveyHistory.sql", tran, SprovMan)

        ExecuteScript("UpgradeToVersion117_usp_Async_GetLastSyncRowVersion.sql", tran, SprovMan)


    End Sub

    ''' <summary>
    ''' Installs the visitor deletion procedure from the version 118 script.
    ''' </summary>
    Private Sub UpgradeToVersion118(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)
        'Execute scripts
        ExecuteScript("UpgradeToVersion118_sp_VisitOccasion_DeleteDeleteByVisitor.sql", tran, SprovMan)

    End Sub

    ''' <summary>
    ''' Adds issigninmessagesent with DEFAULT(1), so existing rows hold NULL and new rows get 1,
    ''' then installs the version 119 visit sync procedure.
    ''' </summary>
    Private Sub UpgradeToVersion119(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)
        Dim statement As String = String.Format("ALTER TABLE {0}" & vbCrLf &
                                                "ADD {1} smallint NULL Default(1)", "visitoccasion", "issigninmessagesent")
        ExecuteQuery(statement, tran, SprovMan)
        'Execute scripts
        ExecuteScript("UpgradeToVersion119_usp_Async_VisitOccasion.sql", tran, SprovMan)
    End Sub


    ''' <summary>
    ''' Adds hostfilterlist, ntext, to the group-to-location and user-to-location link tables.
    ''' </summary>
    Private Sub UpgradeToVersion120(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)
        Dim statement As String = String.Format("ALTER TABLE {0}" & vbCrLf &
                                                "ADD {1} ntext NULL ", "grouplocation", "hostfilterlist")
        ExecuteQuery(statement, tran, SprovMan)

        Dim statement2 As String = String.Format("ALTER TABLE {0}" & vbCrLf &
                                                 "ADD {1} ntext NULL ", "userlocation", "hostfilterlist")
        ExecuteQuery(statement2, tran, SprovMan)

    End Sub

    ''' <summary>
    ''' Adds ismobileuseronly to [group], then sets it and needtosync to 1 on the group named Mobile
    ''' user (only), which step 91 created.
    ''' </summary>
    Private Sub UpgradeToVersion121(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)
        Dim statement As String = String.Format("ALTER TABLE {0}" & vbCrLf &
                                                "ADD {1} smallint NULL ", "[group]", "ismobileuseronly")
        ExecuteQuery(statement, tran, SprovMan)
        Dim statement2 = String.Format("UPDATE {0}" & vbCrLf &
                                       "SET {1} = 1,{2}=1 where GROUPNAME = 'Mobile user (only)' ", "[group]", "ismobileuseronly", "needtosync")

        ExecuteQuery(statement2, tran, SprovMan)
    End Sub


    ''' <summary>
    ''' Adds pincode, int, to visitoccasion only when it is missing.
    ''' </summary>
    Private Sub UpgradeToVersion122(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)
        Dim statement As String = String.Format("If Not EXISTS( SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME ='{0}' AND COLUMN_NAME = '{1}' ) BEGIN  ALTER TABLE {2}" & vbCrLf &
                                                "  ADD {3} int NULL End ;", "visitoccasion", "pincode", "visitoccasion", "pincode")
        ExecuteQuery(statement, tran, SprovMan)

    End Sub


    ''' <summary>
    ''' Alters pincode to int only when the column exists, then installs four procedures from the
    ''' version 124 scripts.
    ''' </summary>
    Private Sub UpgradeToVersion124(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)
        Dim statement As String = String.Format("If EXISTS( SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME ='{0}' AND COLUMN_NAME = '{1}' ) BEGIN  ALTER TABLE {2}" & vbCrLf &
                                                "  ALTER COLUMN {3} int NULL End ;", "visitoccasion", "pincode", "visitoccasion", "pincode")
        ExecuteQuery(statement, tran, SprovMan)

        ExecuteScript("UpgradeToVersion124_usp_Async_VisitOccasion.sql", tran, SprovMan)

        ExecuteScript("UpgradeToVersion124_sp_GetVisitStatusCount.sql", tran, SprovMan)
        ExecuteScript("UpgradeToVersion124_sp_VisitorHistoryDelete.sql", tran, SprovMan)
        ExecuteScript("UpgradeToVersion124_sp_MakeAnonymous.sql", tran, SprovMan)

    End Sub


    ''' <summary>
    ''' Reinstalls the older-prebooked deletion procedure from the version 125 script.
    ''' </summary>
    Private Sub UpgradeToVersion125(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)
        ExecuteScript("UpgradeToVersion125_sp_VisitOccasion_DeleteOlderPrebooked.sql", tran, SprovMan)

    End Sub

    ''' <summary>
    ''' Adds parkingticketresponse as smallint; step 127 widens it to bigint.
    ''' </summary>
    Private Sub UpgradeToVersion126(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)
        Dim statement As String = String.Format("ALTER TABLE {0}" & vbCrLf &
                                                "ADD {1} smallint NULL", "visitoccasion", "parkingticketresponse")
        ExecuteQuery(statement, tran, SprovMan)
    End Sub


    ''' <summary>
    ''' Changes parkingticketresponse to bigint; smallint values fit into it unchanged.
    ''' </summary>
    Private Sub UpgradeToVersion127(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)
        Dim statement As String = String.Format("ALTER TABLE {0}" & vbCrLf &
                                                "Alter column {1} bigint NULL", "visitoccasion", "parkingticketresponse")
        ExecuteQuery(statement, tran, SprovMan)
    End Sub

    ''' <summary>
    ''' Makes sure an apiURL config row exists with Configparentkey 100. If present, only its parent
    ''' key is changed; otherwise a row is inserted with configversion 0 and parent key 100. Each
    ''' command checks for the row on its own, so one of the two acts.
    ''' </summary>
    Private Sub UpgradeToVersion129(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)
        Dim statement As String = String.Format(" If EXISTS( SELECT * FROM {0} " &
                                           "WHERE configkey='apiURL') begin Update {1} set Configparentkey=100  " & vbCrLf &
                                           "    where configkey='apiURL' end ", "xmlconfigdata", "xmlconfigdata")
        ExecuteQuery(statement, tran, SprovMan)

        Dim statement2 As String = String.Format(" If Not EXISTS( SELECT * FROM {0} " &
    "WHERE configkey='apiURL') begin INSERT INTO {1} (configkey,configdata,configversion,Configparentkey)" & vbCrLf &
    "    Values ('apiURL','https://cloud.example',0,100) end ", "xmlconfigdata", "xmlconfigdata")
        ExecuteQuery(statement2, tran, SprovMan)

    End Sub


    ''' <summary>
    ''' Installs the version 130 visit status count procedure.
    ''' </summary>
    Private Sub UpgradeToVersion130(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)
        ExecuteScript("UpgradeToVersion130_sp_GetVisitStatusCount.sql", tran, SprovMan)
    End Sub

    ''' <summary>
    ''' Adds ConfirmPreebookMsgSendDate when missing, then installs the version 131 visit sync
    ''' procedure.
    ''' </summary>
    Private Sub UpgradeToVersion131(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)
        Dim statement As String = String.Format("If Not EXISTS( SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME ='{0}' AND COLUMN_NAME = '{1}' ) BEGIN  ALTER TABLE {2}" & vbCrLf &
                                                "  Add {3} datetime NULL End ;", "visitoccasion", "ConfirmPreebookMsgSendDate", "visitoccasion", "ConfirmPreebookMsgSendDate")
        ExecuteQuery(statement, tran, SprovMan)

        ExecuteScript("UpgradeToVersion131_usp_Async_VisitOccasion.sql", tran, SprovMan)

    End Sub

    ''' <summary>
    ''' Installs the procedure for anonymising logged-out visits from the version 132 script.
    ''' </summary>
    Private Sub UpgradeToVersion132(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)
        'Execute scripts
        ExecuteScript("UpgradeToVersion132_sp_MakeAnonymousLoggedOutVisit.sql", tran, SprovMan)
    End Sub

    ''' <summary>
    ''' Adds the autologin and AD same-logon flags to [group]; step 134 fills them from the users.
    ''' </summary>
    Private Sub UpgradeToVersion133(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)

        Dim statement As String = String.Format("ALTER TABLE {0}" & vbCrLf &
                                                "ADD {1} smallint NULL ", "[group]", "enableautologin")
        ExecuteQuery(statement, tran, SprovMan)
        Dim statement2 As String = String.Format("ALTER TABLE {0}" & vbCrLf &
                                                 "ADD {1} smallint NULL ", "[group]", "enableadsamelogon")
        ExecuteQuery(statement2, tran, SprovMan)

    End Sub

    ''' <summary>
    ''' Copies logon flags from users to groups. For each group not marked deleted, it takes one
    ''' user who has that group as default and has either flag set, and writes that user's two flags
    ''' onto the group.
    ''' </summary>
    Private Sub UpgradeToVersion134(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)

        'Update Group table data
        Dim statement As String = String.Empty
        statement = "SELECT * FROM [Group] WHERE IsRowdeleted=0"

        Dim dt As DataTable = GetDataTable(statement, tran, SprovMan, "Group")

        If Not dt Is Nothing AndAlso dt.Rows.Count > 0 Then
            For Each dr As DataRow In dt.Rows
                ' The id is read with CLng and concatenated into the next query as a plain number.
                Dim groupId As String = CLng(dr("id")).ToString
                ' isnull turns missing flags into 0 and TOP 1 keeps at most one user, e.g. a user
                ' with enableautologin 1 and enableadsamelogon NULL sets the group to 1 and 0.
                ' With no such user the inner loop does nothing and the group keeps NULL.
                statement = "SELECT top 1 isnull(enableautologin,0) enableautologin, isnull(enableadsamelogon,0) enableadsamelogon FROM [user] WHERE IsRowdeleted=0 and defaultgroupid=" & groupId & " and (enableautologin=1 or enableadsamelogon =1)"
                Dim dt2 As DataTable = GetDataTable(statement, tran, SprovMan, "User")
                For Each dr2 As DataRow In dt2.Rows
                    statement = " UPDATE [Group] SET enableadsamelogon=" & CInt(dr2("enableadsamelogon")).ToString & ",[enableautologin] = " & CInt(dr2("enableautologin")).ToString & " WHERE id=" & groupId
                    ExecuteQuery(statement, tran, SprovMan)

                Next
            Next
        End If


    End Sub

    ''' <summary>
    ''' Widens CloudMessage.ToMobileNumber to nvarchar(200).
    ''' </summary>
    Private Sub UpgradeToVersion135(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)
        Dim statement As String = String.Format("ALTER TABLE {0}" & vbCrLf &
                                                "Alter column {1} nvarchar(200)", "CloudMessage", "ToMobileNumber")
        ExecuteQuery(statement, tran, SprovMan)
    End Sub
    ''' <summary>
    ''' Reinstalls three procedures from the version 136 scripts.
    ''' </summary>
    Private Sub UpgradeToVersion136(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)
        'Execute scripts
        ExecuteScript("UpgradeToVersion136_sp_MakeAnonymous.sql", tran, SprovMan)
        ExecuteScript("UpgradeToVersion136_sp_MakeAnonymousLoggedOutVisit.sql", tran, SprovMan)
        ExecuteScript("UpgradeToVersion136_sp_VisitorHistoryDelete.sql", tran, SprovMan)
    End Sub


    ''' <summary>
    ''' Installs the version 137 CloudMessage sync procedure.
    ''' </summary>
    Private Sub UpgradeToVersion137(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)
        'Execute scripts
        ExecuteScript("UpgradeToVersion137_usp_Async_CloudMessage.sql", tran, SprovMan)
    End Sub

    ''' <summary>
    ''' Reinstalls three procedures from the version 138 scripts.
    ''' </summary>
    Private Sub UpgradeToVersion138(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)
        'Execute scripts
        ExecuteScript("UpgradeToVersion138_sp_MakeAnonymous.sql", tran, SprovMan)
        ExecuteScript("UpgradeToVersion138_sp_MakeAnonymousLoggedOutVisit.sql", tran, SprovMan)
        ExecuteScript("UpgradeToVersion138_sp_VisitorHistoryDelete.sql", tran, SprovMan)
    End Sub

    ''' <summary>
    ''' Adds PrebookedHistory to visitoccasion and sublocationname to location, each only when
    ''' missing, then installs the version 139 sync procedures for visits and locations.
    ''' </summary>
    Private Sub UpgradeToVersion139(ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)

        Dim statement As String = String.Format("If Not EXISTS( SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME ='{0}' AND COLUMN_NAME = '{1}' ) BEGIN  ALTER TABLE {2}" & vbCrLf &
                                                "  Add {3} datetime NULL End ;", "visitoccasion", "PrebookedHistory", "visitoccasion", "PrebookedHistory")
        ExecuteQuery(statement, tran, SprovMan)
        Dim statement2 As String = String.Format("If Not EXISTS( SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME ='{0}' AND COLUMN_NAME = '{1}' ) BEGIN  ALTER TABLE {2}" & vbCrLf &
                                                 "  Add {3} nvarchar(max) NULL End ;", "location", "sublocationname", "location", "sublocationname")
        ExecuteQuery(statement2, tran, SprovMan)
        ExecuteScript("UpgradeToVersion139_usp_Async_VisitOccasion.sql", tran, SprovMan)
        ExecuteScript("UpgradeToVersion139_usp_Async_Location.sql", tran, SprovMan)
    End Sub
    Private Sub ExecuteScript(ByVal scriptName As String, ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)
        Dim scripts As String = Me.GetResourceContent(scriptName)
        ' The marker becomes the single character ¤ so Split can cut on one char; a ¤ already in
        ' the script is treated as a marker too.
        scripts = scripts.Replace("/*EXECUTE*/", "¤")

        Dim scriptParts() As String = scripts.Split("¤"c)
        For Each cmd As String In scriptParts
            ' Tabs become spaces but line breaks are kept, unlike the setup file in step 3, so --
            ' comments in a script end at their line.
            cmd = cmd.Replace(vbTab, " ")
            ' GO is a batch separator for client tools, not T-SQL, so it is taken out. Replace
            ' acts on every occurrence of GO and Go in the part, not only on separator lines, so
            ' scripts must not hold those letter pairs elsewhere; lowercase go is left as is.
            cmd = cmd.Replace("GO", "").Replace("Go", "")
            cmd = cmd.Trim()
            ' Empty parts, such as text before the first marker, are skipped.
            If (cmd <> String.Empty) Then
                ExecuteQuery(cmd, tran, SprovMan)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Reads an embedded resource as text. The resource name is the assembly name, a dot and the
    ''' file name, so for an assembly named A the file UpgradeToVersion73_Async.sql is looked up as
    ''' A.UpgradeToVersion73_Async.sql. If no resource has that name, GetManifestResourceStream
    ''' returns Nothing and the StreamReader constructor throws.
    ''' </summary>
    Private Function GetResourceContent(ByVal filename As String) As String
        Dim result As String
        Dim assembly As Assembly = Assembly.GetExecutingAssembly()
        Dim name As String = assembly.GetName().Name
        Dim stream As Stream = assembly.GetManifestResourceStream(assembly.GetName().Name + "." + filename)
        ' StreamReader detects a byte order mark and otherwise reads the text as UTF-8.
        Dim streamReader As StreamReader = New StreamReader(stream)
        result = streamReader.ReadToEnd
        streamReader.Close()
        Return result
    End Function


    ''' <summary>
    ''' Adds the three sync columns to a table: isrowdeleted defaults to 0, needtosync to 1,
    ''' syncrowversion has no default. Brackets are stripped and added back, so [user] and user both
    ''' give ALTER TABLE [user]. Unlike AddColumn, errors are not caught here, so a table that
    ''' already has the columns stops the upgrade.
    ''' </summary>
    Private Sub AddAsyncColumn(ByVal tableName As String, ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)
        tableName = tableName.Replace("[", "").Replace("]", "")
        ' Defaults on these NULL-able columns apply to new rows only; steps 91 and 117 set the
        ' values on existing rows themselves.
        Dim statement As String = String.Format(" ALTER TABLE [{0}] ADD [isrowdeleted] [smallint] Default(0) NULL," & vbCrLf &
                                                "[needtosync] [smallint] DEFAULT(1) NULL," & vbCrLf &
                                                "[syncrowversion] [bigint] NULL", tableName)

        ExecuteQuery(statement, tran, SprovMan)
    End Sub

    ''' <summary>
    ''' Adds one column as ALTER TABLE [table] ADD [column] type, with dataType inserted as given so
    ''' it can carry a DEFAULT or NULL clause. Any exception is discarded, so the call does nothing
    ''' when the column already exists or the statement fails for another reason.
    ''' </summary>
    Private Sub AddColumn(ByVal tableName As String, ByVal columnName As String, dataType As String, ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)
        tableName = tableName.Replace("[", "").Replace("]", "")
        Try
            Dim sql As String = " ALTER TABLE [{0}] ADD [{1}] {2}"
            Dim query As String = String.Format(sql, tableName, columnName, dataType)
            ExecuteQuery(query, tran, SprovMan)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Creates a trigger named table_Sync_After_Trigger that writes one ASync row for each affected
    ''' row. In a trigger, inserted and deleted hold the new and old rows, so rows only in inserted
    ''' are inserts, rows in both are updates, and rows only in deleted are deletes, which set
    ''' IsRowDeleted to 1. Rows with NULL id or uniqueGUID are not logged, and SET NOCOUNT ON keeps
    ''' the trigger's inserts out of the caller's row counts.
    ''' </summary>
    Private Sub AddSyncTrigger(ByVal tableName As String, ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)
        tableName = tableName.Replace("[", "").Replace("]", "")

        ' {0} is the unbracketed table name, used in the trigger name, in the ON clause and as the
        ' TableName value written to ASync.
        Dim sql As String = " CREATE TRIGGER {0}_Sync_After_Trigger ON [{0}] FOR INSERT, UPDATE, DELETE" & Environment.NewLine &
" AS" & Environment.NewLine &
" BEGIN  /***INSERT Async***/" & Environment.NewLine &
" SET NOCOUNT ON; " &
"  IF EXISTS (SELECT 1 FROM inserted) AND NOT EXISTS (SELECT 1 FROM deleted)" & Environment.NewLine &
"   BEGIN /*** --INSERT-- ***/" & Environment.NewLine &
"     INSERT INTO ASync([TableName],  [TableID], [TableUniqueGUID], [IsRowDeleted], [RowChangedUTCDateTime]) SELECT '{0}', i.id, i.uniqueGUID, 0, GETUTCDATE() FROM inserted i WHERE i.id IS NOT NULL AND i.uniqueGUID IS NOT NULL;" & Environment.NewLine &
"   END" & Environment.NewLine &
"   IF EXISTS (SELECT 1 FROM inserted) AND EXISTS (SELECT 1 FROM deleted)" & Environment.NewLine &
"   BEGIN /*** --UPDATE-- ***/" & Environment.NewLine &
"     INSERT INTO ASync([TableName],  [TableID], [TableUniqueGUID], [IsRowDeleted], [RowChangedUTCDateTime]) SELECT '{0}', i.id, i.uniqueGUID, 0, GETUTCDATE() FROM inserted i WHERE i.id IS NOT NULL AND i.uniqueGUID IS NOT NULL;" & Environment.NewLine &
"   END" & Environment.NewLine &
"   IF NOT EXISTS (SELECT 1 FROM inserted) AND EXISTS (SELECT 1 FROM deleted)" & Environment.NewLine &
"   BEGIN /*** --DELETE-- ***/" & Environment.NewLine &
"     INSERT INTO ASync([TableName],  [TableID], [TableUniqueGUID], [IsRowDeleted], [RowChangedUTCDateTime]) SELECT '{0}', d.id, d.uniqueGUID, 1, GETUTCDATE() FROM deleted d WHERE d.id IS NOT NULL AND d.uniqueGUID IS NOT NULL;" & Environment.NewLine &
"   END" & Environment.NewLine &
" SET NOCOUNT OFF; END"

        Dim Statement As String = String.Empty
        Statement = String.Format(sql, tableName)
        ExecuteQuery(Statement, tran, SprovMan)
    End Sub

    ''' <summary>
    ''' Drops table_Sync_After_Trigger with the name exactly as passed; any error, such as no
    ''' trigger by that name, is discarded.
    ''' </summary>
    Private Sub DropSyncTrigger(ByVal tableName As String, ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)

        Try
            Dim Statement As String = String.Empty
            Statement = String.Format("DROP TRIGGER {0}_Sync_After_Trigger;", tableName)
            ExecuteQuery(Statement, tran, SprovMan)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Every statement of every step goes through here, as a SqlTransactionCommand built on the
    ''' given transaction and provider and run with ExecuteNonQuery. Errors are not caught, so a
    ''' failing statement ends its step and Execute unless a caller catches it.
    ''' </summary>
    Private Sub ExecuteQuery(ByVal query As String, ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider)
        Dim tranCmd2 As New SqlTransactionCommand(tran, SprovMan, query)
        tranCmd2.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' Runs a query on the transaction and loads the result into a new DataTable named tableName,
    ''' which steps 69 and 134 then loop over.
    ''' </summary>
    Private Function GetDataTable(ByVal query As String, ByVal tran As IServiceTransaction, ByVal SprovMan As IDBProvider, ByVal tableName As String) As DataTable
        Dim tranCmd As New SqlTransactionCommand(tran, SprovMan)
        tranCmd.QueryText = query
        Dim genericReader As GenericSqlDataReader = tranCmd.ExecuteReader
        Dim dt As New DataTable(tableName)
        ' DataTable.Load reads the rows of the result into the table, so the caller's loop works
        ' on the loaded rows rather than on an open reader.
        dt.Load(genericReader.GetIDataReader)
        Return dt
    End Function

#End Region
End Class
