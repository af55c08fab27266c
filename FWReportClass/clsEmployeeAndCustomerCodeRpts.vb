' Two report classes on top of clsStandardReport, one for employee master and license reports and
' one for the customer code list. Each constructor fills the base's option collections and sets
' the default choice for each. The classes then handle the base's GetReport, GetSQLCommand and,
' for customers, FormatSections events. The handlers read the shared base properties for the
' user's choices (TypeReport, ReportLevel, SortOrder, Filter, ActiveOnly, FirstCode, LastCode,
' LastDate, SystemID). They write back the report file, title, filter caption and SQL text that
' the base works with.
Option Strict Off
Option Explicit On
Imports GarroRo
Imports FWShared
Imports CRAXDRT

''' <summary>
''' Employee reports. One master list and two license lists, each available in three sort orders,
''' chosen by the option strings below.
''' </summary>
Public Class clsEmployeeRpts
    Inherits FWReportClass.clsStandardReport
    ''' <summary>
    ''' The handlers compare these exact strings in Select Case, so any text change here must still
    ''' match what the option collections hold.
    ''' </summary>
    Public Const constTypeEmployee As String = "EMPLOYEE MASTER REPORTS"
    Public Const constTypeLicense As String = "LICENSE & CERTIFICATION LIST"
    Public Const constTypeExpire As String = "LICENSE & CERTIFICATION EXPIRATION"
    Public Const constSortEmployee As String = "BY EMPLOYEE CODE"
    Public Const constSortDepartment As String = "BY DEPARTMENT CODE"
    Public Const constSortLocation As String = "BY LOCATION CODE"
    Public Const constSummaryRpt As String = "SUMMARY REPORT"
    Public Const constDetailRpt As String = "DETAIL REPORT"
    Public Const constFilterAllEmployees As String = "ALL EMPLOYEES"
    Public Const constFilterMechanics As String = "MECHANICS ONLY"

    ''' <summary>
    ''' The defaults are the employee master report, summary level, sorted by employee code, for all
    ''' employees.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        colSortOrders.Add(constSortEmployee)
        colSortOrders.Add(constSortDepartment)
        colSortOrders.Add(constSortLocation)
        SortOrder = constSortEmployee
        colReportLevels.Add(constSummaryRpt)
        colReportLevels.Add(constDetailRpt)
        ReportLevel = constSummaryRpt
        ' The mechanics filter is listed before the all-employees filter, but all employees is the
        ' default selection.
        colFilters.Add(constFilterMechanics)
        colFilters.Add(constFilterAllEmployees)
        Filter = constFilterAllEmployees

        colTypeReport.Add(constTypeEmployee)
        colTypeReport.Add(constTypeExpire)
        colTypeReport.Add(constTypeLicense)
        TypeReport = constTypeEmployee
        ' TableName is stored on the base. This class itself only queries through the SQL built
        ' below.
        TableName = "EmployeeMasterTable"
    End Sub

    ''' <summary>
    ''' Picks the report file and title from type, then level, then sort order. For example,
    ''' EMPLOYEE MASTER REPORTS plus DETAIL REPORT plus BY DEPARTMENT CODE gives FW000005.rpt. A
    ''' sort order that matches no case leaves ReportName and ReportTitle as they were.
    ''' </summary>
    Public Sub clsEmployeeRpts_GetReport() Handles MyBase.GetReport
        Select Case TypeReport
            Case constTypeEmployee
                Select Case ReportLevel
                    Case constSummaryRpt
                        Select Case SortOrder
                            Case constSortEmployee
                                ReportName = "FW000002.rpt"
                                ReportTitle = "SUMMARY EMPLOYEE LIST BY EMPLOYEE CODE"
                            Case constSortDepartment
                                ReportName = "FW000003.rpt"
                                ReportTitle = "SUMMARY EMPLOYEE LIST BY DEPARTMENT CODE"
                            Case constSortLocation
                                ReportName = "FW000006.rpt"
                                ReportTitle = "SUMMARY EMPLOYEE LIST BY LOCATION CODE"
                        End Select
                    Case constDetailRpt
                        Select Case SortOrder
                            Case constSortEmployee
                                ReportName = "FW000004.rpt"
                                ReportTitle = "DETAIL EMPLOYEE LIST BY EMPLOYEE CODE"
                            Case constSortDepartment
                                ReportName = "FW000005.rpt"
                                ReportTitle = "DETAIL EMPLOYEE LIST BY DEPARTMENT CODE"
                            Case constSortLocation
                                ReportName = "FW000007.rpt"
                                ReportTitle = "DETAIL EMPLOYEE LIST BY LOCATION CODE"
                        End Select
                    ' Any report level other than summary or detail falls back to the
                    ' summary-by-employee report.
                    Case Else
                        ReportName = "FW000002.rpt"
                        ReportTitle = "SUMMARY EMPLOYEE LIST BY EMPLOYEE CODE"
                End Select

            ' The expiration and license lists share the files FW000015 to FW000017 and differ
            ' only in title and caption. LicenseReport also clears and rebuilds ReportFilterText,
            ' so whichever of the two handlers runs later sets the caption.
            Case constTypeExpire
                Select Case SortOrder
                    Case constSortEmployee
                        ReportName = "FW000015.rpt"
                        ReportTitle = "LICENSE EXPIRATION LIST BY EMPLOYEE CODE"
                        ReportFilterText = Filter + " - EXPIRES BEFORE:  " + LastDate.ToString
                    Case constSortDepartment
                        ReportName = "FW000016.rpt"
                        ReportTitle = "LICENSE EXPIRATION LIST BY DEPARTMENT CODE"
                        ReportFilterText = Filter + " - EXPIRES BEFORE:  " + LastDate.ToString
                    Case constSortLocation
                        ReportName = "FW000017.rpt"
                        ReportTitle = "LICENSE EXPIRATION LIST BY LOCATION CODE"
                        ReportFilterText = Filter + " - EXPIRES BEFORE:  " + LastDate.ToString
                End Select
            Case constTypeLicense
                Select Case SortOrder
                    Case constSortEmployee
                        ReportName = "FW000015.rpt"
                        ReportTitle = "EMPLOYEE LICENSE LIST BY EMPLOYEE CODE"
                    Case constSortDepartment
                        ReportName = "FW000016.rpt"
                        ReportTitle = "EMPLOYEE LICENSE LIST BY DEPARTMENT CODE"
                    Case constSortLocation
                        ReportName = "FW000017.rpt"
                        ReportTitle = "EMPLOYEE LICENSE LIST BY LOCATION CODE"
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Every type other than the employee master, including an unrecognised one, is built as a
    ''' license query.
    ''' </summary>
    Public Sub clsEmployeeRpts_GetSQLCommand() Handles MyBase.GetSQLCommand
        Select Case TypeReport
            Case constTypeEmployee
                EmployeeReport()
            Case Else
                LicenseReport()
        End Select
    End Sub

    ''' <summary>
    ''' Builds the employee query with department and location joins. The WHERE clause is a chain of
    ''' conditions, each ending in AND, and the chain is closed by the code-range condition that the
    ''' sort order adds last. The caption in ReportFilterText is built alongside it from the same
    ''' choices.
    ''' </summary>
    Private Sub EmployeeReport()
        Dim strSQL As String = Space(0)
        ReportFilterText = Space(0)

        strSQL = "SELECT EmployeeMasterTable.SystemID, EmployeeMasterTable.EmployeeID, EmployeeMasterTable.EmployeeCode, EmployeeMasterTable.ActiveEmployee, EmployeeMasterTable.Mechanic, EmployeeMasterTable.EmployeeNumber, EmployeeMasterTable.FirstName, EmployeeMasterTable.MiddleInitial, EmployeeMasterTable.LastName, EmployeeMasterTable.Title, EmployeeMasterTable.Address, EmployeeMasterTable.City, EmployeeMasterTable.State, EmployeeMasterTable.PostalCode, EmployeeMasterTable.Country, EmployeeMasterTable.Email, EmployeeMasterTable.EmergencyContact, EmployeeMasterTable.EmergencyPhone, EmployeeMasterTable.HomePhone, EmployeeMasterTable.WorkPhone, EmployeeMasterTable.PhoneExtension, EmployeeMasterTable.CellPhone, EmployeeMasterTable.PagerPhone, EmployeeMasterTable.DepartmentID, DepartmentCodeTable.DepartmentCode, EmployeeMasterTable.LocationID, LocationCodeTable.LocationCode, EmployeeMasterTable.SocialSecurityNumber, EmployeeMasterTable.Notes, EmployeeMasterTable.BirthDate, EmployeeMasterTable.DateHired, EmployeeMasterTable.DateTerminated, EmployeeMasterTable.ROBillingRate FROM EmployeeMasterTable INNER JOIN DepartmentCodeTable ON EmployeeMasterTable.DepartmentID = DepartmentCodeTable.DepartmentID INNER JOIN LocationCodeTable ON EmployeeMasterTable.LocationID = LocationCodeTable.LocationID "
        ' SystemID is inserted as an unquoted number.
        strSQL = strSQL & " WHERE  (EmployeeMasterTable.SystemID = " & SystemID & ") AND "

        If ActiveOnly Then
            strSQL = strSQL & " (EmployeeMasterTable.ActiveEmployee = 1) AND "
            ReportFilterText = "ACTIVE ONLY"

        End If

        If Filter = constFilterMechanics Then
            ' There is no trailing space after AND here, but the range condition that follows
            ' starts with a space.
            strSQL = strSQL & " (Mechanic = 1) AND"
            ' With ActiveOnly set, the caption becomes "ACTIVE ONLY   -   MECHANICS ONLY".
            ' Otherwise the caption is still empty, so it becomes just "MECHANICS ONLY".
            If ActiveOnly Then : ReportFilterText = ReportFilterText & "   -   MECHANICS ONLY"
            Else : ReportFilterText = ReportFilterText & constFilterMechanics
            End If
        End If

        Select Case SortOrder
            Case constSortDepartment
                ' Replace doubles any single quote so that a code stays inside its SQL literal;
                ' for example O'NEIL becomes 'O''NEIL'. BETWEEN includes both ends of the range.
                ' Employee code is the secondary ordering.
                strSQL = strSQL & " (DepartmentCodeTable.DepartmentCode Between '" & Replace(FirstCode, "'", "''") & "' and '" & Replace(LastCode, "'", "''") & "') "
                strSQL = strSQL & " Order By DepartmentCodeTable.DepartmentCode, EmployeeMasterTable.EmployeeCode;"
            Case constSortEmployee
                strSQL = strSQL & " (EmployeeMasterTable.EmployeeCode Between '" & Replace(FirstCode, "'", "''") & "' and '" & Replace(LastCode, "'", "''") & "') "
                strSQL = strSQL & " Order By EmployeeMasterTable.EmployeeCode;"
            Case constSortLocation
                strSQL = strSQL & " (LocationCodeTable.LocationCode Between '" & Replace(FirstCode, "'", "''") & "' and '" & Replace(LastCode, "'", "''") & "') "
                strSQL = strSQL & " Order By LocationCodeTable.LocationCode, EmployeeMasterTable.EmployeeCode;"
        End Select


        ' The separator is added only when an earlier caption part exists. For example, with no
        ' filters, FirstCode A and LastCode Z, the caption is "BETWEEN A TO Z".
        If ActiveOnly Or Filter = constFilterMechanics Then
            ReportFilterText = ReportFilterText & "   -   BETWEEN " & FirstCode & " TO " & LastCode
        Else
            ReportFilterText = ReportFilterText & "BETWEEN " & FirstCode & " TO " & LastCode

        End If

        SQLCommand = strSQL
    End Sub

    ''' <summary>
    ''' Builds the license query, one row per license, with its employee, license type, tax,
    ''' location and department codes. Because every join is INNER, a license missing any of those
    ''' matching rows is left out.
    ''' </summary>
    Private Sub LicenseReport()
        Dim strSQL As String = Space(0)
        ReportFilterText = Space(0)

        strSQL = "SELECT EmployeeMasterTable.SystemID, EmployeeLicenseTable.EmployeeLicenseID, EmployeeLicenseTable.EmployeeID, EmployeeLicenseTable.LicenseNumber, EmployeeLicenseTable.TaxID, EmployeeLicenseTable.LicenseTypeID, EmployeeLicenseTable.Comments, EmployeeLicenseTable.Issued, EmployeeLicenseTable.Expires, EmployeeMasterTable.EmployeeCode, EmployeeMasterTable.ActiveEmployee, EmployeeMasterTable.Mechanic, LicenseTypeCodeTable.LicenseTypeCode, TaxCodeTable.TaxCode, LocationCodeTable.LocationCode, DepartmentCodeTable.DepartmentCode FROM EmployeeLicenseTable INNER JOIN EmployeeMasterTable ON EmployeeLicenseTable.EmployeeID = EmployeeMasterTable.EmployeeID INNER JOIN LicenseTypeCodeTable ON EmployeeLicenseTable.LicenseTypeID = LicenseTypeCodeTable.LicenseTypeID INNER JOIN TaxCodeTable On EmployeeLicenseTable.TaxID = TaxCodeTable.TaxID INNER JOIN LocationCodeTable ON EmployeeMasterTable.LocationID = LocationCodeTable.LocationID INNER JOIN DepartmentCodeTable ON  EmployeeMasterTable.DepartmentID = DepartmentCodeTable.DepartmentID "
        ' SystemID is filtered on the employee's row, not the license row.
        strSQL = strSQL & " WHERE  (EmployeeMasterTable.SystemID = " & SystemID & ") AND "

        If ActiveOnly Then
            strSQL = strSQL & " (EmployeeMasterTable.ActiveEmployee = 1) AND "
            ReportFilterText = "ACTIVE ONLY"

        End If

        If Filter = constFilterMechanics Then
            strSQL = strSQL & " (Mechanic = 1) AND "
            If ActiveOnly Then
                ReportFilterText = ReportFilterText & "   -   MECHANICS ONLY"
            Else
                ReportFilterText = ReportFilterText & constFilterMechanics
            End If
        End If

        ' Only the expiration list limits the rows by date, to licenses expiring on or before
        ' LastDate inclusive. The date is embedded as text from LastDate.ToString, so the literal
        ' follows the current culture's date format.
        If TypeReport = constTypeExpire Then
            strSQL = strSQL & "(EmployeeLicenseTable.Expires <= '" & LastDate.ToString & "') AND "
            ' As with the other caption parts, a separator is used only when ActiveOnly or the
            ' mechanics filter has already written text.
            If ActiveOnly Or Filter = constFilterMechanics Then
                ReportFilterText &= "  -  Expires Before " & LastDate.ToString
            Else
                ReportFilterText &= "Expires Before " & LastDate.ToString
            End If
        End If

        Select Case SortOrder
            Case constSortDepartment
                strSQL = strSQL & " (DepartmentCodeTable.DepartmentCode Between '" & Replace(FirstCode, "'", "''") & "' and '" & Replace(LastCode, "'", "''") & "') "
                strSQL = strSQL & " Order By DepartmentCodeTable.DepartmentCode, EmployeeMasterTable.EmployeeCode;"
            Case constSortEmployee
                strSQL = strSQL & " (EmployeeMasterTable.EmployeeCode Between '" & Replace(FirstCode, "'", "''") & "' and '" & Replace(LastCode, "'", "''") & "') "
                strSQL = strSQL & " Order By EmployeeMasterTable.EmployeeCode;"
            Case constSortLocation
                strSQL = strSQL & " (LocationCodeTable.LocationCode Between '" & Replace(FirstCode, "'", "''") & "' and '" & Replace(LastCode, "'", "''") & "') "
                strSQL = strSQL & " Order By LocationCodeTable.LocationCode, EmployeeMasterTable.EmployeeCode;"
        End Select


        ' The expiration type also counts here, because its date text always precedes the range
        ' text in the caption.
        If ActiveOnly Or Filter = constFilterMechanics Or TypeReport = constTypeExpire Then
            ReportFilterText = ReportFilterText & "   -   BETWEEN " & FirstCode & " TO " & LastCode
        Else
            ReportFilterText = ReportFilterText & "BETWEEN " & FirstCode & " TO " & LastCode

        End If

        ' Only the SQL text is stored. The query is run through SQLCommand on the base.
        SQLCommand = strSQL

    End Sub

End Class

''' <summary>
''' Customer code list with a single sort order and summary or detail level. There are no filters or
''' report types.
''' </summary>
Public Class clsCustomerCodeRpts
    Inherits clsStandardReport

    ''' <summary>
    ''' These constants are private copies of the same level strings the employee class uses. They
    ''' are compared against ReportLevel by exact text.
    ''' </summary>
    Private Const sortCustomerCode As String = "BY CUSTOMER CODE"
    Private Const constSummaryRpt As String = "SUMMARY REPORT"
    Private Const constDetailRpt As String = "DETAIL REPORT"

    ''' <summary>
    ''' Only the sort and level collections are filled here, so this report's Filter and TypeReport
    ''' are left as the base sets them.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        Me.colSortOrders.Add(sortCustomerCode)

        Me.SortOrder = sortCustomerCode

        colReportLevels.Add(constSummaryRpt)
        colReportLevels.Add(constDetailRpt)

        ReportLevel = constSummaryRpt

        TableName = "CustomerCodeTable"
    End Sub

    ''' <summary>
    ''' Both levels use the same file, FW000104.rpt. The summary version differs only by the
    ''' sections hidden in FormatSections, and any other level gets the summary title.
    ''' </summary>
    Private Sub clsCustomerCodeRpts_GetReport() Handles Me.GetReport
        Select Case ReportLevel
            Case constDetailRpt
                ReportName = "FW000104.rpt"
                ReportTitle = "DETAIL CUSTOMER LIST BY CUSTOMER CODE "
            Case Else
                ReportName = "FW000104.rpt"
                ReportTitle = "SUMMARY CUSTOMER LIST BY CUSTOMER CODE "
        End Select
    End Sub

    ''' <summary>
    ''' Here the WHERE clause has no trailing AND. Instead, each later condition starts with AND, so
    ''' the optional active test can be left out without breaking the syntax.
    ''' </summary>
    Private Sub clsCustomerCodeRpts_GetSQLCommand() Handles Me.GetSQLCommand
        Dim strSQL As String = Space(0)

        strSQL = "SELECT CustomerCodeTable.SystemID, CustomerCodeTable.CustomerID, CustomerCodeTable.CustomerCode, CustomerCodeTable.Active, CustomerCodeTable.CustomerNumber, CustomerCodeTable.CustomerPO, CustomerCodeTable.CustomerName, CustomerCodeTable.Address1, CustomerCodeTable.Address2, CustomerCodeTable.City, CustomerCodeTable.State, CustomerCodeTable.PostalCode, CustomerCodeTable.Country, CustomerCodeTable.TermsID, CustomerCodeTable.PriceID, CustomerCodeTable.TaxID, CustomerCodeTable.Contact, CustomerCodeTable.Phone, CustomerCodeTable.Fax, CustomerCodeTable.NightPhone, CustomerCodeTable.EMail, CustomerCodeTable.FederalID, CustomerCodeTable.Notes, TermsCodeTable.TermsCode, TaxCodeTable.TaxCode, PriceLevelTable.PriceCode, PriceLevelTable.PricePartsMarkup, PriceLevelTable.PriceLaborRate FROM CustomerCodeTable INNER JOIN TaxCodeTable ON CustomerCodeTable.TaxID = TaxCodeTable.TaxID INNER JOIN TermsCodeTable ON CustomerCodeTable.TermsID = TermsCodeTable.TermsID INNER JOIN PriceLevelTable ON CustomerCodeTable.PriceID = PriceLevelTable.PriceID "
        strSQL = strSQL & " WHERE (CustomerCodeTable.SystemID = " & SystemID & ") "

        If ActiveOnly Then
            strSQL = strSQL & " AND  (CustomerCodeTable.Active = 1) "
            ' The caption reports only the active filter. Unlike the employee reports, it does not
            ' include the code range.
            ReportFilterText = "ACTIVE ONLY"
        Else
            ReportFilterText = "NO FILTER"
        End If

        ' As in the employee queries, doubled quotes keep apostrophes in codes inside the
        ' literals, and the range includes both ends.
        strSQL = strSQL & " AND (CustomerCodeTable.CustomerCode Between '" & Replace(FirstCode, "'", "''") & "' and '" & Replace(LastCode, "'", "''") & "') "

        strSQL = strSQL & "Order By CustomerCodeTable.CustomerCode"

        SQLCommand = strSQL
    End Sub

    ''' <summary>
    ''' For the summary level, sections 5, 6 and 7 of crReport are hidden by index. The detail level
    ''' leaves them shown, so these indexes must match the layout of FW000104.rpt.
    ''' </summary>
    Private Sub clsCustomerCodeRpts_FormatSections() Handles Me.FormatSections
        If ReportLevel = constSummaryRpt Then
            With crReport
                .Sections(5).Suppress = True
                .Sections(6).Suppress = True
                .Sections(7).Suppress = True
            End With
        End If
    End Sub

End Class
