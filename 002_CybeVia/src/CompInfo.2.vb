' Builds the DefaultSetting lookup table inside the Format.dds Jet database that sits beside the
' executable, and fills it with 85 fixed rows. Each row pairs a numeric Code with a MasterType
' group and a display name. Group 1 holds country names, group 2 holds Indian states and union
' territories plus an '---Others---' entry, and group 3 holds four registration categories. All
' the work runs on the shared KP_Comp_conn connection, which is opened here and closed again on
' both the success and the error path, so callers find it closed afterwards. Any failure,
' including the table already existing, ends the routine silently through the error handler.
Partial Module CompInfo
    Sub CreateFormatDatabase()
        ' Every runtime error jumps to ErrorHand, from opening the file to any single INSERT.
        ' Nothing is reported and the Sub returns no result, so success and failure look the same
        ' to the caller. No transaction wraps the statements, so work already done is not undone:
        ' a failure at code 40 leaves codes 1 to 39 in the table.
        On Error GoTo ErrorHand
        ' StrQuery is reused for every statement and is overwritten before each Execute, so only
        ' the most recent SQL text is ever held.
        Dim StrQuery As String
        ' 1 is adStateOpen. ADO will not accept a new ConnectionString while the connection is
        ' open, so it is closed first. This also closes a connection that other code left open.
        If KP_Comp_conn.State = 1 Then KP_Comp_conn.Close()
        KP_dr.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        ' The Jet 4.0 provider opens Format.dds from the executable's folder, with the database
        ' password carried in the connection string. Jet does not create the file on Open, so a
        ' missing Format.dds raises an error. That error lands in ErrorHand before any table or
        ' row is created.
        KP_Comp_conn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Jet OLEDB:Database Password=YOUR_DB_PASSWORD;Data source = " & My.Application.Info.DirectoryPath & "\Format.dds"
        KP_Comp_conn.Open()
        ' Code and MasterType are Jet FLOAT columns, that is, double precision, and the table gets
        ' no key or unique index, so only the literal values below keep Code unique. DefaultName
        ' allows 50 characters; the longest name here, 'Andaman and Nicobar Islands', has 27. If
        ' DefaultSetting already exists, Jet rejects CREATE TABLE and control goes to ErrorHand
        ' with no rows inserted, so a second run adds no duplicates.
        StrQuery = "CREATE TABLE DefaultSetting ([Code] float, [MasterType] float, [DefaultName] TEXT(50))"
        ' Each statement is sent in its own Execute call because Jet runs one SQL statement per
        ' call.
        KP_Comp_conn.Execute(StrQuery)
        'Other Master Information
        StrQuery = "INSERT INTO  DefaultSetting (Code,MasterType,DefaultName) VALUES (1, 1, 'India');"
        KP_Comp_conn.Execute(StrQuery)
        StrQuery = "INSERT INTO  DefaultSetting (Code,MasterType,DefaultName) VALUES (2, 1, 'Bangladesh');"
        KP_Comp_conn.Execute(StrQuery)
        StrQuery = "INSERT INTO  DefaultSetting (Code,MasterType,DefaultName) VALUES (3, 1, 'Bhutan');"
        KP_Comp_conn.Execute(StrQuery)
        StrQuery = "INSERT INTO  DefaultSetting (Code,MasterType,DefaultName) VALUES (4, 1, 'Maldives');"
        KP_Comp_conn.Execute(StrQuery)
        StrQuery = "INSERT INTO  DefaultSetting (Code,MasterType,DefaultName) VALUES (5, 1, 'Nepal');"
        KP_Comp_conn.Execute(StrQuery)
        StrQuery = "INSERT INTO  DefaultSetting (Code,MasterType,DefaultName) VALUES (6, 1, 'Nigeria');"
        KP_Comp_conn.Execute(StrQuery)
        StrQuery = "INSERT INTO  DefaultSetting (Code,MasterType,DefaultName) VALUES (7, 1, 'Oman');"
        KP_Comp_conn.Execute(StrQuery)
        StrQuery = "INSERT INTO  DefaultSetting (Code,MasterType,DefaultName) VALUES (8, 1, 'Pakistan');"
        KP_Comp_conn.Execute(StrQuery)
        StrQuery = "INSERT INTO  DefaultSetting (Code,MasterType,DefaultName) VALUES (9, 1, 'Saudi Arabia');"
        KP_Comp_conn.Execute(StrQuery)
        StrQuery = "INSERT INTO  DefaultSetting (Code,MasterType,DefaultName) VALUES (10, 1, 'Singapore');"
        KP_Comp_conn.Execute(StrQuery)
        StrQuery = "INSERT INTO  DefaultSetting (Code,MasterType,DefaultName) VALUES (11, 1, 'Srilanka');"
        KP_Comp_conn.Execute(StrQuery)
        StrQuery = "INSERT INTO  DefaultSetting (Code,MasterType,DefaultName) VALUES (12, 1, 'Thailand');"
        KP_Comp_conn.Execute(StrQuery)
        StrQuery = "INSERT INTO  DefaultSetting (Code,MasterType,DefaultName) VALUES (13, 1, 'Australia');"
        KP_Comp_conn.Execute(StrQuery)
        StrQuery = "INSERT INTO  DefaultSetting (Code,MasterType,DefaultName) VALUES (14, 1, 'United Kingdom');"
        KP_Comp_conn.Execute(StrQuery)
        StrQuery = "INSERT INTO  DefaultSetting (Code,MasterType,DefaultName) VALUES (15, 1, 'United States of America');"
        KP_Comp_conn.Execute(StrQuery)
        StrQuery = "INSERT INTO  DefaultSetting (Code,MasterType,DefaultName) VALUES (16, 1, 'Ghana');"
        KP_Comp_conn.Execute(StrQuery)
        StrQuery = "INSERT INTO  DefaultSetting (Code,MasterType,DefaultName) VALUES (17, 1, 'Dubai');"
        KP_Comp_conn.Execute(StrQuery)
        StrQuery = "INSERT INTO  DefaultSetting (Code,MasterType,DefaultName) VALUES (18, 1, 'Abu Dhabi');"
        KP_Comp_conn.Execute(StrQuery)
        ' MasterType 2 starts here with Indian states and union territories, codes 19 to 54 in
        ' sequence. Codes 59 and 60 further down join the same group, giving 38 rows.
        StrQuery = "INSERT INTO  DefaultSetting (Code,MasterType,DefaultName) VALUES (19, 2, 'Andaman and Nicobar Islands');"
        KP_Comp_conn.Execute(StrQuery)
        StrQuery = "INSERT INTO  DefaultSetting (Code,MasterType,DefaultName) VALUES (20, 2, 'Andhra Pradesh');"
        KP_Comp_conn.Execute(StrQuery)
        StrQuery = "INSERT INTO  DefaultSetting (Code,MasterType,DefaultName) VALUES (21, 2, 'Arunachal Pradesh');"
        KP_Comp_conn.Execute(StrQuery)
        StrQuery = "INSERT INTO  DefaultSetting (Code,MasterType,DefaultName) VALUES (22, 2, 'Assam');"
        KP_Comp_conn.Execute(StrQuery)
        StrQuery = "INSERT INTO  DefaultSetting (Code,MasterType,DefaultName) VALUES (23, 2, 'Bihar');"
        KP_Comp_conn.Execute(StrQuery)
        StrQuery = "INSERT INTO  DefaultSetting (Code,MasterType,DefaultName) VALUES (24, 2, 'Chandigarh');"
        KP_Comp_conn.Execute(StrQuery)
        StrQuery = "INSERT INTO  DefaultSetting (Code,MasterType,DefaultName) VALUES (25, 2, 'Chhattisgarh');"
        KP_Comp_conn.Execute(StrQuery)
        StrQuery = "INSERT INTO  DefaultSetting (Code,MasterType,DefaultName) VALUES (26, 2, 'Dadra and Nagar Haveli');"
        KP_Comp_conn.Execute(StrQuery)
        StrQuery = "INSERT INTO  DefaultSetting (Code,MasterType,DefaultName) VALUES (27, 2, 'Daman and Diu');"
        KP_Comp_conn.Execute(StrQuery)
        StrQuery = "INSERT INTO  DefaultSetting (Code,MasterType,DefaultName) VALUES (28, 2, 'Delhi');"
        KP_Comp_conn.Execute(StrQuery)
        StrQuery = "INSERT INTO  DefaultSetting (Code,MasterType,DefaultName) VALUES (29, 2, 'Goa');"
        KP_Comp_conn.Execute(StrQuery)
        StrQuery = "INSERT INTO  DefaultSetting (Code,MasterType,DefaultName) VALUES (30, 2, 'Gujarat');"
        KP_Comp_conn.Execute(StrQuery)
        StrQuery = "INSERT INTO  DefaultSetting (Code,MasterType,DefaultName) VALUES (31, 2, 'Haryana');"
        KP_Comp_conn.Execute(StrQuery)
        StrQuery = "INSERT INTO  DefaultSetting (Code,MasterType,DefaultName) VALUES (32, 2, 'Himachal Pradesh');"
        KP_Comp_conn.Execute(StrQuery)
        StrQuery = "INSERT INTO  DefaultSetting (Code,MasterType,DefaultName) VALUES (33, 2, 'Jammu and Kashmir');"
        KP_Comp_conn.Execute(StrQuery)
        StrQuery = "INSERT INTO  DefaultSetting (Code,MasterType,DefaultName) VALUES (34, 2, 'Jharkhand');"
        KP_Comp_conn.Execute(StrQuery)
        StrQuery = "INSERT INTO  DefaultSetting (Code,MasterType,DefaultName) VALUES (35, 2, 'Karnataka');"
        KP_Comp_conn.Execute(StrQuery)
        StrQuery = "INSERT INTO  DefaultSetting (Code,MasterType,DefaultName) VALUES (36, 2, 'Kerala');"
        KP_Comp_conn.Execute(StrQuery)
        StrQuery = "INSERT INTO  DefaultSetting (Code,MasterType,DefaultName) VALUES (37, 2, 'Lakshadweep');"
        KP_Comp_conn.Execute(StrQuery)
        StrQuery = "INSERT INTO  DefaultSetting (Code,MasterType,DefaultName) VALUES (38, 2, 'Madhya Pradesh');"
        KP_Comp_conn.Execute(StrQuery)
        StrQuery = "INSERT INTO  DefaultSetting (Code,MasterType,DefaultName) VALUES (39, 2, 'Maharashtra');"
        KP_Comp_conn.Execute(StrQuery)
        StrQuery = "INSERT INTO  DefaultSetting (Code,MasterType,DefaultName) VALUES (40, 2, 'Manipur');"
        KP_Comp_conn.Execute(StrQuery)
        StrQuery = "INSERT INTO  DefaultSetting (Code,MasterType,DefaultName) VALUES (41, 2, 'Meghalaya');"
        KP_Comp_conn.Execute(StrQuery)
        StrQuery = "INSERT INTO  DefaultSetting (Code,MasterType,DefaultName) VALUES (42, 2, 'Mizoram');"
        KP_Comp_conn.Execute(StrQuery)
        StrQuery = "INSERT INTO  DefaultSetting (Code,MasterType,DefaultName) VALUES (43, 2, 'Nagaland');"
        KP_Comp_conn.Execute(StrQuery)
        StrQuery = "INSERT INTO  DefaultSetting (Code,MasterType,DefaultName) VALUES (44, 2, 'Odisha');"
        KP_Comp_conn.Execute(StrQuery)
        ' '---Others---' is stored as an ordinary group 2 row at code 45, between Odisha and
        ' Puducherry. Any list filtered on MasterType 2 therefore shows it alongside the real
        ' names, in whatever position the query's ordering gives it.
        StrQuery = "INSERT INTO  DefaultSetting (Code,MasterType,DefaultName) VALUES (45, 2, '---Others---');"
        KP_Comp_conn.Execute(StrQuery)
        StrQuery = "INSERT INTO  DefaultSetting (Code,MasterType,DefaultName) VALUES (46, 2, 'Puducherry');"
        KP_Comp_conn.Execute(StrQuery)
        StrQuery = "INSERT INTO  DefaultSetting (Code,MasterType,DefaultName) VALUES (47, 2, 'Punjab');"
        KP_Comp_conn.Execute(StrQuery)
        StrQuery = "INSERT INTO  DefaultSetting (Code,MasterType,DefaultName) VALUES (48, 2, 'Rajasthan');"
        KP_Comp_conn.Execute(StrQuery)
        StrQuery = "INSERT INTO  DefaultSetting (Code,MasterType,DefaultName) VALUES (49, 2, 'Sikkim');"
        KP_Comp_conn.Execute(StrQuery)
        StrQuery = "INSERT INTO  DefaultSetting (Code,MasterType,DefaultName) VALUES (50, 2, 'Tamil Nadu');"
        KP_Comp_conn.Execute(StrQuery)
        StrQuery = "INSERT INTO  DefaultSetting (Code,MasterType,DefaultName) VALUES (51, 2, 'Tripura');"
        KP_Comp_conn.Execute(StrQuery)
        StrQuery = "INSERT INTO  DefaultSetting (Code,MasterType,DefaultName) VALUES (52, 2, 'Uttar Pradesh');"
        KP_Comp_conn.Execute(StrQuery)
        StrQuery = "INSERT INTO  DefaultSetting (Code,MasterType,DefaultName) VALUES (53, 2, 'Uttarakhand');"
        KP_Comp_conn.Execute(StrQuery)
        StrQuery = "INSERT INTO  DefaultSetting (Code,MasterType,DefaultName) VALUES (54, 2, 'West Bengal');"
        KP_Comp_conn.Execute(StrQuery)
        ' MasterType 3 holds the four registration categories, codes 55 to 58. Codes follow
        ' insertion order rather than group, so a group's codes are not contiguous, and a code
        ' range alone does not identify a group.
        StrQuery = "INSERT INTO  DefaultSetting (Code,MasterType,DefaultName) VALUES (55, 3, 'Registered');"
        KP_Comp_conn.Execute(StrQuery)
        StrQuery = "INSERT INTO  DefaultSetting (Code,MasterType,DefaultName) VALUES (56, 3, 'Un-Registered');"
        KP_Comp_conn.Execute(StrQuery)
        StrQuery = "INSERT INTO  DefaultSetting (Code,MasterType,DefaultName) VALUES (57, 3, 'Composition');"
        KP_Comp_conn.Execute(StrQuery)
        StrQuery = "INSERT INTO  DefaultSetting (Code,MasterType,DefaultName) VALUES (58, 3, 'UIN Holder');"
        KP_Comp_conn.Execute(StrQuery)
        ' Ladakh and Telangana are group 2 rows placed after the group 3 block. Filtering on a
        ' code range such as 19 to 54 would miss them, while filtering on MasterType = 2 finds all
        ' 38.
        StrQuery = "INSERT INTO  DefaultSetting (Code,MasterType,DefaultName) VALUES (59, 2, 'Ladakh');"
        KP_Comp_conn.Execute(StrQuery)
        StrQuery = "INSERT INTO  DefaultSetting (Code,MasterType,DefaultName) VALUES (60, 2, 'Telangana');"
        KP_Comp_conn.Execute(StrQuery)
        ' Group 1 resumes at code 61 and runs without gaps to 85, the highest code in the table. A
        ' new row needs the next free Code, 86, together with the MasterType of its group.
        StrQuery = "INSERT INTO  DefaultSetting (Code,MasterType,DefaultName) VALUES (61, 1, 'Bahrain');"
        KP_Comp_conn.Execute(StrQuery)
        StrQuery = "INSERT INTO  DefaultSetting (Code,MasterType,DefaultName) VALUES (62, 1, 'Botswana');"
        KP_Comp_conn.Execute(StrQuery)
        StrQuery = "INSERT INTO  DefaultSetting (Code,MasterType,DefaultName) VALUES (63, 1, 'Canada');"
        KP_Comp_conn.Execute(StrQuery)
        StrQuery = "INSERT INTO  DefaultSetting (Code,MasterType,DefaultName) VALUES (64, 1, 'Con');"
        KP_Comp_conn.Execute(StrQuery)
        StrQuery = "INSERT INTO  DefaultSetting (Code,MasterType,DefaultName) VALUES (65, 1, 'Egypt');"
        KP_Comp_conn.Execute(StrQuery)
        StrQuery = "INSERT INTO  DefaultSetting (Code,MasterType,DefaultName) VALUES (66, 1, 'Ethiopia');"
        KP_Comp_conn.Execute(StrQuery)
        StrQuery = "INSERT INTO  DefaultSetting (Code,MasterType,DefaultName) VALUES (67, 1, 'Gambia');"
        KP_Comp_conn.Execute(StrQuery)
        StrQuery = "INSERT INTO  DefaultSetting (Code,MasterType,DefaultName) VALUES (68, 1, 'Hong Kong');"
        KP_Comp_conn.Execute(StrQuery)
        StrQuery = "INSERT INTO  DefaultSetting (Code,MasterType,DefaultName) VALUES (69, 1, 'Kenya');"
        KP_Comp_conn.Execute(StrQuery)
        StrQuery = "INSERT INTO  DefaultSetting (Code,MasterType,DefaultName) VALUES (70, 1, 'Kuwait');"
        KP_Comp_conn.Execute(StrQuery)
        StrQuery = "INSERT INTO  DefaultSetting (Code,MasterType,DefaultName) VALUES (71, 1, 'Libya');"
        KP_Comp_conn.Execute(StrQuery)
        StrQuery = "INSERT INTO  DefaultSetting (Code,MasterType,DefaultName) VALUES (72, 1, 'Malawi');"
        KP_Comp_conn.Execute(StrQuery)
        StrQuery = "INSERT INTO  DefaultSetting (Code,MasterType,DefaultName) VALUES (73, 1, 'Malaysia');"
        KP_Comp_conn.Execute(StrQuery)
        StrQuery = "INSERT INTO  DefaultSetting (Code,MasterType,DefaultName) VALUES (74, 1, 'Mauritius');"
        KP_Comp_conn.Execute(StrQuery)
        StrQuery = "INSERT INTO  DefaultSetting (Code,MasterType,DefaultName) VALUES (75, 1, 'Philippines');"
        KP_Comp_conn.Execute(StrQuery)
        StrQuery = "INSERT INTO  DefaultSetting (Code,MasterType,DefaultName) VALUES (76, 1, 'Qatar');"
        KP_Comp_conn.Execute(StrQuery)
        StrQuery = "INSERT INTO  DefaultSetting (Code,MasterType,DefaultName) VALUES (77, 1, 'Rwanda');"
        KP_Comp_conn.Execute(StrQuery)
        StrQuery = "INSERT INTO  DefaultSetting (Code,MasterType,DefaultName) VALUES (78, 1, 'Sierra Leone');"
        KP_Comp_conn.Execute(StrQuery)
        StrQuery = "INSERT INTO  DefaultSetting (Code,MasterType,DefaultName) VALUES (79, 1, 'South Africa');"
        KP_Comp_conn.Execute(StrQuery)
        StrQuery = "INSERT INTO  DefaultSetting (Code,MasterType,DefaultName) VALUES (80, 1, 'South Sudan');"
        KP_Comp_conn.Execute(StrQuery)
        StrQuery = "INSERT INTO  DefaultSetting (Code,MasterType,DefaultName) VALUES (81, 1, 'Sudan');"
        KP_Comp_conn.Execute(StrQuery)
        StrQuery = "INSERT INTO  DefaultSetting (Code,MasterType,DefaultName) VALUES (82, 1, 'Tanzania');"
        KP_Comp_conn.Execute(StrQuery)
        StrQuery = "INSERT INTO  DefaultSetting (Code,MasterType,DefaultName) VALUES (83, 1, 'U.A.E');"
        KP_Comp_conn.Execute(StrQuery)
        StrQuery = "INSERT INTO  DefaultSetting (Code,MasterType,DefaultName) VALUES (84, 1, 'Uganda');"
        KP_Comp_conn.Execute(StrQuery)
        StrQuery = "INSERT INTO  DefaultSetting (Code,MasterType,DefaultName) VALUES (85, 1, 'Zambia');"
        KP_Comp_conn.Execute(StrQuery)
        ' Closing on success leaves KP_Comp_conn closed, as the error path does, but its
        ' ConnectionString still points at Format.dds.
        KP_Comp_conn.Close()
        ' Exit Sub stops the success path from falling through into ErrorHand and running its
        ' close a second time.
        Exit Sub
' The error path closes the connection if it is still open, then returns.
ErrorHand:
        If KP_Comp_conn.State = 1 Then KP_Comp_conn.Close()
        Exit Sub
    End Sub
End Module
