Option Strict Off
Option Explicit On

Imports CRAXDRT

''' <summary>
''' Backs the unit license and license expiration reports. The base class raises GetReport,
''' GetSQLCommand and FormatSections, and this class handles them to pick the file and title, build
''' the query and adjust sections.
''' </summary>
Public Class clsUnitLicenseRpts
	Inherits clsStandardReport

    Public Const rptLicenseList As String = "LICENSE LIST"
    Public Const rptExpirationList As String = "EXPIRATION LIST"
    Public Const sortUnitCode As String = "BY UNIT ID"
    Public Const sortTaxCode As String = "BY TAX CODE"
    Public Const sortLicenseTypeCode As String = "BY LICENSE TYPE CODE"
    Public Const constSummaryRpt As String = "SUMMARY REPORT"
    Public Const constDetailRpt As String = "DETAIL REPORT"

    Private Sub clsUnitLicenseRpts_GetReport() Handles MyBase.GetReport
        ' The report file depends only on the sort order, and type and level change only the
        ' title. If SortOrder matches no case, ReportName and ReportTitle keep their previous
        ' values.
        Select Case TypeReport

            Case rptLicenseList

                Select Case SortOrder

                    Case sortUnitCode 'UnitCode

                        Select Case ReportLevel

                            Case constSummaryRpt
                                ReportName = "FWC00092.rpt"
                                ReportTitle = "SUMMARY UNIT LICENSE LIST BY UNIT CODE"

                            ' Any level other than summary gets the detailed title.
                            Case Else 'constDetailRpt
                                ReportName = "FWC00092.rpt"
                                ReportTitle = "DETAILED UNIT LICENSE LIST BY UNIT CODE"

                        End Select

                    Case sortTaxCode 'TaxCode

                        Select Case ReportLevel

                            Case constSummaryRpt
                                ReportName = "FWC00093.rpt"
                                ReportTitle = "SUMMARY UNIT LICENSE LIST BY TAX CODE"

                            Case Else 'constDetailRpt
                                ReportName = "FWC00093.rpt"
                                ReportTitle = "DETAILED UNIT LICENSE LIST BY TAX CODE"

                        End Select

                    Case sortLicenseTypeCode

                        Select Case ReportLevel

                            Case constSummaryRpt
                                ReportName = "FWC00094.rpt"
                                ReportTitle = "SUMMARY UNIT LICENSE LIST BY LICENSE TYPE CODE"

                            Case Else 'constDetailRpt
                                ReportName = "FWC00094.rpt"
                                ReportTitle = "DETAILED UNIT LICENSE LIST BY LICENSE TYPE CODE"

                        End Select

                End Select

            ' Any type other than LICENSE LIST is treated as the expiration list.
            Case Else 'rptExpirationList

                Select Case SortOrder

                    Case sortUnitCode 'UnitCode

                        Select Case ReportLevel

                            Case constSummaryRpt
                                ReportName = "FWC00092.rpt"
                                ReportTitle = "SUMMARY UNIT LICENSE EXPIRATION LIST BY UNIT CODE"

                            Case Else 'constDetailRpt
                                ReportName = "FWC00092.rpt"
                                ReportTitle = "DETAILED UNIT LICENSE EXPIRATION LIST BY UNIT CODE"

                        End Select

                    Case sortTaxCode 'TaxCode

                        Select Case ReportLevel

                            Case constSummaryRpt
                                ReportName = "FWC00093.rpt"
                                ReportTitle = "SUMMARY UNIT LICENSE EXPIRATION LIST BY TAX CODE"

                            Case Else 'constDetailRpt
                                ReportName = "FWC00093.rpt"
                                ReportTitle = "DETAILED UNIT LICENSE EXPIRATION LIST BY TAX CODE"

                        End Select

                    Case sortLicenseTypeCode

                        Select Case ReportLevel

                            Case constSummaryRpt
                                ReportName = "FWC00094.rpt"
                                ReportTitle = "SUMMARY UNIT LICENSE EXPIRATION LIST BY LICENSE TYPE CODE"

                            Case Else 'constDetailRpt
                                ReportName = "FWC00094.rpt"
                                ReportTitle = "DETAILED UNIT LICENSE EXPIRATION LIST BY LICENSE TYPE CODE"

                        End Select

                End Select

        End Select
    End Sub
    ''' <summary>
    ''' Codes are embedded with apostrophes doubled so they stay inside the SQL literal, e.g. O'NEIL
    ''' becomes 'O''NEIL'. Between is inclusive at both ends and compares the codes as strings.
    ''' </summary>
    Private Sub clsUnitLicenseRpts_GetSQLCommand() Handles MyBase.GetSQLCommand

        'Build SQL Statement as Selection List becomes longer.
        Dim SQL As String = Space(0)

        SQL = "SELECT SystemControlTable.SystemCode, UnitLicenseTable.UnitLicenseID, " & _
              "UnitLicenseTable.UnitID, UnitLicenseTable.TaxID, UnitLicenseTable.LicenseTypeID, " & _
              "UnitLicenseTable.Notes, UnitLicenseTable.LicenseNumber, " & _
              "UnitLicenseTable.ExpirationDate, UnitLicenseTable.Amount, " & _
              "UnitMasterTable.UnitCode, UnitMasterTable.Active, TaxCodeTable.TaxCode, " & _
              "LicenseTypeCodeTable.LicenseTypeCode " & _
              "FROM UnitLicenseTable INNER JOIN SystemControlTable ON UnitLicenseTable.SystemID = SystemControlTable.SystemID " & _
              "INNER JOIN UnitMasterTable ON UnitLicenseTable.UnitID = UnitMasterTable.UnitID " & _
              "INNER JOIN TaxCodeTable ON UnitLicenseTable.TaxID = TaxCodeTable.TaxID " & _
              "INNER JOIN LicenseTypeCodeTable ON UnitLicenseTable.LicenseTypeID = LicenseTypeCodeTable.LicenseTypeID "

        'Did we get any Company Codes
        SQL = SQL & " WHERE (SystemControlTable.SystemCode Between '" & Replace(FirstCompany, "'", "''") & "' AND '" & Replace(LastCompany, "'", "''") & "') "

        ' The expiration list has only an upper bound, so licenses that have already expired are
        ' included. It ignores ActiveOnly and FirstDate.
        If TypeReport = rptExpirationList Then
            'Check the License Expirations

            'Include the Expiration Date
            SQL &= " AND (ExpirationDate <= @LastDate) "
            AddSQLParameter("@LastDate", LastDate.Date)

            'Update filter text
            ReportFilterText = "NO FILTER"

        Else

            'Did We Get Just the Active Flag
            If ActiveOnly = True Then

                'Add Units Active Flag to the Where Selection
                SQL &= " AND  (UnitMasterTable.Active = 1) "

                'update filter text
                ReportFilterText = "ACTIVE ONLY"

            Else
                'Update filter text
                ReportFilterText = "NO FILTER"

            End If

        End If

        'Check the Sort Order for Units, Tax  or License Type Code
        Select Case SortOrder

            ' UnitCode, TaxCode and LicenseTypeCode are used unqualified, so each name must stay
            ' unique across the joined tables. If SortOrder matches no case, no code range or
            ' ORDER BY is added.
            Case sortUnitCode 'BY UNIT CODE

                'Determine the Selection List
                SQL &= " AND UnitCode Between '" & Replace(FirstCode, "'", "''") & "' and '" & Replace(LastCode, "'", "''") & "' "

                ' The trailing sort keys give a fixed row order within each group.
                SQL &= " Order By UnitCode, TaxCode, LicenseTypeCode"

            Case sortTaxCode 'BY TAX CODE

                'Determine The Selection List
                SQL &= " AND TaxCode Between '" & Replace(FirstCode, "'", "''") & "' and '" & Replace(LastCode, "'", "''") & "' "

                SQL &= " Order By TaxCode, UnitCode, LicenseTypeCode"

            Case sortLicenseTypeCode 'LICENSE TYPE CODE

                'Determine The Selection list
                SQL &= " AND LicenseTypeCode Between '" & Replace(FirstCode, "'", "''") & "' and '" & Replace(LastCode, "'", "''") & "' "

                SQL &= " Order By LicenseTypeCode, UnitCode, TaxCode"

        End Select

        ' The finished statement is handed to the base only after every clause has been appended.
        SQLCommand = SQL
    End Sub


    ''' <summary>
    ''' Defaults are sort by unit, summary level and license list.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'Add all the possible sort orders to the sort order collection
        With colSortOrders
            .Add(sortUnitCode) 'UnitCode
            .Add(sortTaxCode) 'Tax Code
            .Add(sortLicenseTypeCode) 'LicenseTypeCode
        End With

        'Set the Default Sort Order to UnitCode
        SortOrder = sortUnitCode

        'Add the possible report levels to the collection
        With colReportLevels
            .Add(constSummaryRpt)
            .Add(constDetailRpt)
        End With

        'Set the Default Report Level to Summary
        ReportLevel = constSummaryRpt

        With colTypeReport
            .Add(rptLicenseList)
            .Add(rptExpirationList)
        End With

        'Set the Default Type Report to LICENSE LIST
        TypeReport = rptLicenseList

        'Set the TableName for the Report
        TableName = "UnitLicenseTable"
    End Sub

    ''' <summary>
    ''' Bound through Handles, so the handler name has no effect. Section numbers refer to positions
    ''' in the report file, so FWC00092, FWC00093 and FWC00094 must share the same section layout.
    ''' </summary>
    Private Sub clsUnitMasterRpts_FormatSections() Handles MyBase.FormatSections

        Dim crSection As Section
        Dim crObject As Object

        'Format sections based on report level and sort order

        Select Case ReportLevel

            ' Summary output hides sections 6 and 7 of the same file that the detailed level uses.
            Case constSummaryRpt 'Summary

                'Suppress section 6
                crSection = crReport.Sections(6)
                crSection.Suppress = True

                'Suppress section 7
                crSection = crReport.Sections(7)
                crSection.Suppress = True

            Case Else 'constDetailRpt

                'Column heading section
                crSection = crReport.Sections(4)

                Select Case SortOrder
                    Case sortUnitCode, sortTaxCode
                        ' crObject is late bound, so Name and SetText need Option Strict Off and
                        ' fail only at run time. Only the object named Text10 is relabelled, and a
                        ' missing name leaves the heading unchanged.
                        For Each crObject In crSection.ReportObjects
                            If crObject.Name = "Text10" Then
                                crObject.SetText("LICENSE TYPE CODE/NUMBER/NOTES")
                            End If
                        Next
                    ' When grouped by license type, that column shows the tax code instead.
                    Case sortLicenseTypeCode
                        For Each crObject In crSection.ReportObjects
                            If crObject.Name = "Text10" Then
                                crObject.SetText("TAX CODE/NUMBER/NOTES")
                            End If
                        Next
                End Select

        End Select

    End Sub
End Class
