' Supplies the Thai or English text for a Windows Forms time-attendance program and applies it to
' forms, menus and Janus grids. When a Msg is built, the constructor runs SetText: if the language
' code is not "T", it overwrites the Thai defaults of the public fields with English and fills a
' Thai-to-English caption dictionary. GetText looks captions up in that dictionary and returns the
' input unchanged when there is no entry, so in Thai mode every caption passes through as it is.
' SetCtrl, SetGridEX and SetToolStripSplitButton walk the controls they are given and replace each
' caption through GetText, and they also bind grid columns from their Tag values. Option Compare
' Text makes every = string comparison in the file case-insensitive, so a language code of "t"
' also counts as Thai.
Option Compare Text

''' <summary>
''' Each instance fixes its field texts and dictionary when it is constructed, so a later change of
''' Sys.Lang only reaches the read-only properties, which test the language on every access.
''' </summary>
Public Class Msg
    ''' <summary>
    ''' Maps exact Thai caption text to English. It stays empty when the language is "T", and that
    ''' is what makes GetText an identity function in Thai mode.
    ''' </summary>
    Private arr As New Dictionary(Of String, String)

    ''' <summary>
    ''' Field initializers run before this body, so the public fields already hold their Thai
    ''' defaults when SetText decides whether to replace them.
    ''' </summary>
    Public Sub New()
        Try
            ' Any exception, such as a duplicate key in arr.Add, ends SetText at that point.
            ' Fields and entries set before the failure keep their English values, later ones stay
            ' Thai or absent, and the instance is still created.
            SetText()
        Catch ex As System.Exception
            ' The error is only shown to the user and not rethrown, so the caller receives a
            ' usable but partly translated Msg.
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Reads Sys.Lang on each access, unlike the public fields, which were fixed when the instance
    ''' was built.
    ''' </summary>
    Public ReadOnly Property SaveComplete() As String
        Get
            ' Under Option Compare Text both "T" and "t" select Thai. Any other value, including
            ' an empty one, selects English.
            If Sys.Lang = "T" Then
                Return "บันทึกเสร็จเรียบร้อย"
            Else
                Return "Save complete."
            End If
        End Get
    End Property

    Public ReadOnly Property SaveUnComplete() As String
        Get
            If Sys.Lang = "T" Then
                Return "ไม่สามารถบันทึกได้"
            Else
                Return "Can not save."
            End If
        End Get
    End Property

    Public ReadOnly Property DeleteComplete() As String
        Get
            If Sys.Lang = "T" Then
                Return "ลบข้อมูลเรียบร้อย"
            Else
                Return "Data is deleted successfully."
            End If
        End Get
    End Property

    Public ReadOnly Property DeleteUnComplete() As String
        Get
            If Sys.Lang = "T" Then
                Return "ไม่สามารถลบข้อมูลได้"
            Else
                Return "Can not delete data."
            End If
        End Get
    End Property

    Public ReadOnly Property DataInUse() As String
        Get
            If Sys.Lang = "T" Then
                Return "ข้อมูลนี้ถูกใช้อยู่ ไม่สามารถลบได้"
            Else
                Return "Data in use."
            End If
        End Get
    End Property

    ''' <summary>
    ''' Same per-access pattern as above, with the property named by its Thai text; the English
    ''' branch supplies the translation.
    ''' </summary>
    Public ReadOnly Property รหัสนี้มีอยู่แล้ว() As String
        Get
            If Sys.Lang = "T" Then
                Return "รหัสนี้มีอยู่แล้ว"
            Else
                Return "This code already exists."
            End If
        End Get
    End Property

    Public ReadOnly Property ไม่สามารถส่งข้อมูลออกได้เนื่องจากเงื่อนไขผิดพลาด() As String
        Get
            If Sys.Lang = "T" Then
                Return "ไม่สามารถส่งข้อมูลออกได้เนื่องจากเงื่อนไขผิดพลาด"
            Else
                Return "Export fail because condition error!!"
            End If
        End Get
    End Property

    ''' <summary>
    ''' The returned text describes a menu path (system &gt; company setting &gt; web approval
    ''' groups) for the user to follow. The English text is a separate literal, so the two need to
    ''' be edited together.
    ''' </summary>
    Public ReadOnly Property กรุณาตั้งค่าในระบบTime_ตั้งค่าบริษัท() As String
        Get
            If Sys.Lang = "T" Then
                Return "กรุณาตั้งค่า ใน ระบบ Time > ตั้งค่าบริษัทฯ > กำหนดกลุ่มการอนุมัติ web"
            Else
                Return "Please setting in Cyber TimeAttendance System > Company Setting > Approval Setting (Web)"
            End If

        End Get
    End Property

    Public ReadOnly Property ตั้งค่าการอนุมัติโอทีWeb() As String
        Get
            If Sys.Lang = "T" Then
                Return "ตั้งค่าการอนุมัติโอที (Web)"
            Else
                Return "Approve for Overtime setting (Web)"
            End If
        End Get
    End Property
    Public ReadOnly Property ตั้งค่าการอนุมัติใบลาWeb() As String
        Get
            If Sys.Lang = "T" Then
                Return "ตั้งค่าการอนุมัติใบลา (Web)"
            Else
                Return "Approve for leave setting (Web)"
            End If
        End Get
    End Property
    Public ReadOnly Property ตั้งค่าการอนุมัติลงเวลาWeb() As String
        Get
            If Sys.Lang = "T" Then
                Return "ตั้งค่าการอนุมัติลงเวลา (Web)"
            Else
                Return "Approve for working time setting (Web)"
            End If
        End Get
    End Property

    ''' <summary>
    ''' As the Default property, this is what indexing a Msg instance returns. msg("Shift A") gives
    ''' the delete confirmation, not a GetText translation.
    ''' </summary>
    Default Public ReadOnly Property Confirmคุณต้องการลบข้อมูล_x_หรือไม่(ByVal xData As String) As String
        Get
            If Sys.Lang = "T" Then
                ' String.Format places xData at {0}; for example, xData "Shift A" in English mode
                ' gives "Do you want to deleted Shift A ?".
                Return String.Format("คุณต้องการลบ {0} หรือไม่ ?", xData)
            Else
                Return String.Format("Do you want to deleted {0} ?", xData)
            End If
        End Get
    End Property

    Public ReadOnly Property Confirmคุณต้องการบันทึกข้อมูลก่อนหรือไม่() As String
        Get
            If Sys.Lang = "T" Then
                Return "คุณต้องการบันทึกข้อมูลก่อนหรือไม่ ?"
            Else
                Return "Do you want to saving the data?"
            End If
        End Get
    End Property

    Public ReadOnly Property Errorไม่สามารถสร้างODBCได้() As String
        Get
            If Sys.Lang = "T" Then
                Return "ไม่สามารถสร้าง ODBC ได้"
            Else
                Return "Can not create ODBC"
            End If
        End Get
    End Property

#Region "GUI"

    ''' <summary>
    ''' Sets the English values of the public fields, then loads arr with caption translations. The
    ''' constructor calls it once, and a second call would throw on the first duplicate arr key.
    ''' </summary>
    Private Sub SetText()
        ' In Thai mode the fields keep their Thai initializers and arr stays empty, so nothing
        ' more needs to happen.
        If Sys.Lang = "T" Then
            Exit Sub
        End If

        สับเปลี่ยนวันหยุด = "Change Holiday"

        กะ = "Shift"
        ไม่สามารถเข้าระบบได้ = "Can not access system"
        บันทึกเสร็จเรียบร้อย_เข้าโปรแกรมใหม่ = "Save Complete. Plase Login again. "
        การติดตั้งค่า = "Config"
        ตรวจสอบการติดต่อฐานข้อมูลก่อน = "Plase Check Config DataBase"
        ชื่องาน = "Job title"
        คุณต้องการที่จะโอน = "Do you want to transfer?"
        ส่งระบบเงินเดือนใช่หรือไม่ = "Send Payroll System Y/N"
        มีข้อมูลซ้ำ = "Repeatedl Data"
        เสร็จเรียบร้อย = "Completed."
        บันทึกเสร็จเรียบร้อย = "Save Completed."
        ข้อความ = "Contents"
        คุณต้องการที่จะลบข้อมูลใช่หรือไม่ = "Are you sure want to Delete Data "
        คุณต้องการที่จะลบกลุ่มอนุมัติใช่หรือไม่ = "Confirm delete group approval."
        คุณต้องการที่จะบันทึกการเพิ่มใช่หรือไม่ = "Are you sure want to Add Data "
        คำเตือน = "Warning"
        มีค่าเป็นว่างไม่ได้ = "Can not Blank"
        ไม่สามารถบันทึกได้ = "Can not Save "
        คุณต้องการที่จะบันทึกการแก้ไขข้อมูลใช่หรือไม่ = "Are you sure want to Edit Data"
        ยังไม่เลือกสถานะการบันทึก = "Not Select"
        ยังไม่ได้ใส่เวลา = "Not Select Time"
        วัน = "Day"
        ไม่พบข้อมูลที่ค้นหา = "Can not find Seavching data"
        ประมวลผลวันทำงานเสร็จเรียบร้อย = "Successfull process working data "
        ประมวลผลวันทำงานสรุปต่องวดเสร็จเรียบร้อย = "Successful Process cut off working peviod"
        ยังไม่เริ่มงาน = "Still not start working"
        ลาออกระหว่างงวด = "Resign before end of working Peviod "
        ไม่มีวันเริ่มงาน = "Not found start working"
        ไม่มีการตั้งค่าบริษัท_เรื่องการปัดเศษ = "Not found time setting in company Config"
        ไม่มีการตั้งค่าบริษัท = "Not setting company profile"
        ไม่มีการตั้งค่าบริษัท_เรื่องกะงาน = "Not found shift setting in company config"
        ไม่มีการตั้งค่าใน_DataTime = "Not found DataTime setting"
        ไม่พบการตั้งกะงาน = "Not found shift setup"
        ไม่มีกะงานนี้ในการตั้งค่ากะงาน = "Not found shift in shift setting"
        สาย = "Late"
        เกิน = "Over"
        คิดหักขาดงาน = "Absent without pay"
        ออกก่อน = "Early Out"
        ครึ่งแรกไม่ได้รูดบัตร = "Not Record IN"
        ครึ่งหลังไม่ได้รูดบัตร = "Not Record Out"
        หักเงิน = "หักเงิน"
        นับวันทำงาน = "to Count working Day"
        นับวันขาดงาน = "to count Absent Day"
        ไม่สามารถลบได้ = "Can not Delete!!"
        ชื่อกะ = "Shift Name"
        เริ่มรูดบัตร = "Start Record Time In"
        เข้างาน = "Start working"
        เริ่มสาย = "Start Late"
        พัก = "Lunch Time"
        เลิกงาน = "End working"
        ลาหักเงิน = "Leave without pay"
        ลาไม่หักเงิน = "Leave with pay"
        กะต่อไป = "Next Shift"
        รายวัน = "Daily"
        รายเดือน = "Monthly"
        เริ่ม = "Start"
        ถึง = "Until"
        นับสายที่ = "Start late on"
        มีขอโอทีอัตโนมัติ = "Already set Auto OT."
        โอทีปรกติ = "Standard OT."
        โอทีช่วงเช้า = "OT Before Start working"
        โอทีพัก = "OT Lunch time"
        โอทีหลังเลิกงาน = "OT after Working"
        โอทีพิเศษ = "Special Overtime"
        ค่ากะ = "Shift Premium"
        ค่าอาหาร = "Foods Premium"
        ค่ากะโอที = "OT Shift Premium"
        ค่าอาหารโอที = "OT Foods Premium"
        ค่ากะเกินโอที = "Extra OT Shift Premium"
        ค่าอาหารเกินโอที = "Extra OT Foods Premium"
        ค่าควบกะ = "ค่าควบกะ"
        พิเศษ = "Specially"
        จ่ายเต็ม = "Full pay"
        จ่ายครึ่ง = "Half pay"
        ไม่จ่าย = "Not pay"
        ไม่รูดครึ่งหนึ่งวัน = "ไม่รูดครึ่งหนึ่งวัน"
        ทำควบกะ_2_กะในวัน = "ทำควบกะ 2 กะในวัน"
        กะงานวันนี้ = "To day Shift"
        บาท = "Baht"
        สถานะปกติ = "Normal Status"
        สถานะแก้ไข = "Edit Status"
        สถานะเพิ่ม = "Add Status"
        โอที = "OT."
        ขาดงาน = "Absent"
        ตรวจสอบการเลือกเงื่อนไข = "Please check your select condition"
        ปี = "Year"
        เดือน = "Month"
        งวด = "Period"
        มีการใช้ข้อมูลอยู่ = "Another user inuse !!! Please Check your Admin"
        ระหว่างวันที่ = "Date Between"
        วันที่ = "Date"
        รหัสพนักงาน = "Employee ID"
        ป้อนรหัส = "Input User ID"
        รหัสผ่าน = "Password ID"
        ป้อนรหัสผ่านไม่ถูกต้อง = "Input Incorrect Passeord ID"
        วันหยุดปกติ = "Weekend"
        วันหยุดประจำปี = "Public Holiday"
        ระดับการลา = "Leave Level"
        ผลการทำงาน = "Working Result"
        ผู้ใช้ไม่ถูกต้อง = "Incorrect user ID"
        รหัสผ่านไม่ถูกต้อง = "Incorrect Password ID"
        ยืนยันรหัสผ่านไม่ถูกต้อง = "Insist Incorrect Password"
        นาที = "Minute"
        ตรวจสอบเรื่องสิทธิ์ = "Can't Log in to TimeAttendance !!! Please check with your Administrator"
        พักร้อน = "Statutory holiday"
        เบี้ยขยัน = "Diligent allowance"
        ยังไม่ได้เลือกชนิดการลา = "Choose type of leave!!"
        ไม่รูดเข้า = "Not zipping in"
        ไม่รูดออก = "Not zipping out"
        ระบบเวลา = "Time system                 "
        การตั้งค่าบริษัท = "Company setting"
        การตั้งค่ากะงาน = "Shiftwork setting"
        การตั้งค่าปัดเศษเวลา = "Setting of time round up setting"
        การตั้งค่าวันหยุดประจำปี = "Annual holiday setting"
        การตั้งค่าระดับการลา = "Level of leave setting"
        การตั้งค่างวดการจ่ายเงินเดือน = "Payment period setting"
        ชื่อการลา = "Leave entitlement"
        ข้อมูลทะเบียนประวัติ = "Data record"
        บันทึกการลาสะสม = "Record for accumulative leaves"
        บันทึกใบลา = "Record for leave asking"
        การขอโอทีแบบปกติ = "Regular OT asking"
        การขอโอทีแบบพิเศษ = "Special OT asking"
        การขอโอทีแบบอัตโนมัติ = "Automatic OT asking"
        การตั้งกะงานแต่ละคน = "Individual shiftwork setting"
        การตั้งกะงานเป็นกลุ่ม = "Group shiftwork setting"
        การเปลี่ยนกะงาน = "Change in shiftwork"
        การตั้งแม่แบบกะงาน = "Shiftwork setting master"
        ตัวช่วยตั้งกะแม่แบบ = "Assistance shift master setting"
        บึนทึกพนักงานที่ไม่จ่ายเงินวันหยุดประจำปี = "Record for employees with annual holidays unpaid"
        รับข้อมูลจากเครื่องรูดบัตร = "Load data from time attendance machine"
        ตรวจสอบข้อมูลดิบ = "Check raw data"
        เพิ่มข้อมูลเวลากลุ่ม = "Add time data (group)"
        ตรวจสอบข้อมูลหลังการประมวลผลวันทำงาน = "Check data after working hour processing classified"
        ตราจสอบข้อมูลหลังการประมวลผลวันทำงานส่งระบบเงินเดือน = "Check data after working hour processing for payroll system"
        สรุปรายงานการปฏิบัติงาน = "Performance summary report"
        คุณต้องการที่จะตั้งรหัสเบี้ยขยันใช่หรือไม่ = "Do you want to fix diligent allowances code?"
        คุณต้องตั้งค่าใช่หรือไม่ = "Do you want to setting?"
        คุณต้องการที่จะประมวลผลใช่หรือไม่ = "Do you want to processing?"
        คุณต้องการที่จะโอนสิทธิ์พักร้อนใช่หรือไม่ = "Do you want to transfer statutory holiday?"
        ค่ากล้อง = "camera price"
        เรียงตามรหัสพนักงาน = "Sort by employee code"
        เลือกข้อมูลที่ต้องการส่งออกก่อน = "Choose Data to export!!"
        ไม่สามารถส่งข้อมูลออกได้เนื่องจากเงือนไขผิดพลาด = "Export fail because condition error!!"
        คุณต้องการที่เปิดไฟล์หรือไม่ = "Do you want to open file?"
        ไม่สามารถเปิดไฟล์ได้ = "Can't open file!!"
        ลบ = "Delete"
        เพิ่มเวลา = "Add time"
        ข้อความแจ้งเตือนถึงคุณ = "Message Alert to you!!"
        เพิ่มข้อความแจ้งเตือน = "Add message Alert"
        ทำงานยังไม่ถึงปี_ไม่มีสิทธิ์ลาพักร้อน = "Ineligible statutory holiday because working less year "
        ลาแทนโอที = "OT leave replacement"
        ตรวจสอบวันที่ก่อน = "Please Check for date again"
        คุณต้องการที่จะลบข้อมูลระบบใช่หรือไม่ = "Are you sure want to clear system data?"
        คุณไม่มีสิทธิ์ดูรายงานได้ = "Can't permissions"
        การส่งผิดพลาด = "Sending fail"
        เงินจูงใจ = "Persuade pay"
        ลบข้อมูลเสร็จเรียบร้อย = "Delete complete"
        โอนข้อมูลเสร็จเรียบร้อย = "Transfer complete"
        ตั้งชื่อแม่แบบ = "Master name"
        ตั้งชื่อกลุ่มวันหยุดประจำปี = "Gruop name annual holiday"
        ตั้งชื่องาน = "Job title name"
        รวมเวลา = "Total Time"
        หมายเหตุ = "Note"
        แม่แบบวันหยุด = "Master holiday"
        ประเภทพนักงาน = "Type Employee "
        ระดับพนักงาน = "Employee Level"
        ตำแหน่ง = "Position"
        เลือก_งวดเบี้ยขยัน = "Choose diligent allowances"
        ยังไม่ครบทดลองงานไม่มีสิทธิ์ลาทุกชนิด = "ยังไม่ครบทดลองงานไม่มีสิทธิ์ลาทุกชนิด"
        ครบทดลองงาน = "ครบทดลองงาน"
        ไม่แสดงข้อมูลพนักงาน = "Not display employee data"
        ตรวจสอบวันเริ่มงาน_วันครบ = " Pass Date or Start Date is Null "
        ยกเลิก = "Cancel"
        การ์ด = "Card"
        ตาราง = "Table"
        พิมพ์ตาราง = " Print Table"
        ยอดสะสมตั้งแต่ = "Total Summary "
        เลือกรายการข้อมูลก่อน = " Select Data "

        ' Dictionary.Add throws if a key is already present. Each new caption key must be unique,
        ' or every entry after it is lost through the constructor's catch.
        arr.Add("ข้อมูลการทำงาน", "Working data")
        arr.Add("บริษัท", "Company")
        arr.Add("ตั้งค่าบริษัท", "Company setting")
        arr.Add("กำหนดสิทธิ์การใช้ระบบ", "System authorization")
        ' Keys are matched as exact text. Option Compare Text does not change Dictionary
        ' comparisons, so spacing, case and punctuation in a control's caption must match the key
        ' character for character.
        arr.Add("ตั้งค่า Label", "Label setting")
        arr.Add("จบการทำงาน", "Exit")
        arr.Add("กำหนดรหัสผ่านระบบเว็ปบราวเซอร์", "Password for Web setting")
        arr.Add("กำหนดรหัสผ่านเว็บ", "Password for Web setting")
        arr.Add("ตั้งค่า Webperson Performance", "WebPerson Performance setting")
        arr.Add("กำหนดผู้ใช้ระบบ", "User Setting")
        arr.Add("ตั้งค่าการอนุมัติการลงเวลาทำงาน (web)", "Approve working time setting (Web)")
        arr.Add("ตั้งค่าการอนุมัติใบลา (web)", "Approve request leave (Web)")
        ' This key contains two spaces before "(web)", so a caption written with a single space
        ' does not match and is left untranslated.
        arr.Add("ตั้งค่าการอนุมัติโอที  (web)", "Approve overtime (Web)")
        arr.Add("รายงาน", "Report")
        arr.Add("รายงานกำหนดสิทธิ์ผู้ใช้", "User authorization report")
        arr.Add("รายงานกำหนดสิทธิ์การใช้ระบบ", "System authorization report")
        ' The key ends with a space, so only a caption that also has the trailing space is
        ' translated.
        arr.Add("รายงานกำหนดการทำงาน ", "Working Setting report")
        arr.Add("รายงานสิทธิ์ทั้งหมด", "Authorize list by user report")
        arr.Add("รายงานตั้งค่าอนุมัติใบลา", "Approve request for leave setting report")
        arr.Add("รายงานตั้งค่าอนุมัติการลงเวลาทำงาน", "Approve working time report")
        arr.Add("รายงานการตั้งค่าอนุมัติโอที", "Approve overtime report")
        arr.Add("รายงานกำหนดการทำงานสำหรับพนักงานที่ Login (WebTime)", "Working time setting report (WebTime)")
        arr.Add("รายงานแสดงสิทธิ์ทั้งหมดที่มีในระบบ", "Authorize list report")
        arr.Add("รายงานตั้งค่าอนุมัติใบลา (Web)", "Approve request for leave setting report (Web)")
        arr.Add("รายงานตั้งค่าการอนุมัติการลงเวลาทำงาน (Web)", "Approve working time report (Web)")
        arr.Add("รายงานตั้งค่าอนุมัติโอที  (Web)", "Approve overtime report (Web)")
        arr.Add("รายงาน Log กำหนดผู้ใช้ระบบ", "Log of User setting report")
        arr.Add("เครื่องมือ", "Tools")
        arr.Add("ตั้งค่ารูปแบบ รายงานหลังการประมวลผล บนเว็บ", "Template setting")
        arr.Add("ตั้งค่า Path ส่งธนาคาร", "Setting for payroll Path")
        arr.Add("ส่งออก (Excel, XML)", "Export (Excel, XML)")
        arr.Add("เกี่ยวกับโปรแกรม", "About")
        arr.Add("เรียงแนวนอน", "Tile Horizontal")
        arr.Add("เรียงแนวตั้ง", "Tile Vertical")
        arr.Add("เรียงซ้อน", "Tile Cascade")
        arr.Add("รหัสบริษัท", "Company Code")
        arr.Add("ชื่อบริษัท", "Company Name")
        arr.Add("ชื่อบริษัท (ไทย)", "Company Name (Thai)")
        arr.Add("ชื่อบริษัท (อังกฤษ)", "Company Name (ENG)")
        arr.Add("ที่อยู่บริษัท", "Address")
        arr.Add("ข้อมูลเพิ่มเติม", "Additional Info")
        arr.Add("เลขที่", "No")
        arr.Add("ตรอก/ซอย", "Soi")
        arr.Add("ถนน", "Road")
        arr.Add("ตำบล/แขวง", "Tumbon")
        ' Several Thai keys may map to the same English text, as here and with the slash forms
        ' above; only keys must be unique, not values.
        arr.Add("ตำบล", "Tumbon")
        arr.Add("อำเภอ/เขต", "Amphur")
        arr.Add("อำเภอ", "Amphur")
        arr.Add("จังหวัด", "Province")
        arr.Add("รหัสไปรษณีย์", "Zip code")
        arr.Add("โทรศัพท์", "Phone No")
        arr.Add("โทรสาร", "Fax No")
        arr.Add("เลือกรูป", "Select Picture")
        arr.Add("ลบรูป", "Delete Picture")
        arr.Add("ลบ", "Delete")
        arr.Add("ลาออก", "Resign")
        arr.Add("ไม่ออก", "Not resign")
        arr.Add("ไม่ลบ", "not Delete")
        arr.Add("ชื่อผู้ใช้", "Username")
        arr.Add("รหัสผ่าน", "Password")
        arr.Add("กลุ่มผู้ใช้", "Group")
        arr.Add("กำหนดการเข้าถึงข้อมูล", "Permission Setting")
        arr.Add("ตั้งค่า ผู้ใช้ระบบของตนเองได้", "User Setting")
        arr.Add("ตั้งค่า web", "Web Setting")
        arr.Add("แม่แบบ", "Template")
        arr.Add("ประเภทสวัสดิการเงินกู้", "Welfare type of the loan")
        arr.Add("ชื่อประเภทสวัสดิการ", "Welfare type of the loan name")
        arr.Add("พนักงาน", "Employee")
        arr.Add("ประเภทพนักงาน", "Employee Type")
        arr.Add("ระดับพนักงาน", "Employee Level")
        arr.Add("โปรแกรม/เงินเดือน", "Program/Salary")
        arr.Add("เลือกทั้งหมด", "Select All")
        arr.Add("ยกเลิกทั้งหมด", "Cancel All")
        arr.Add("ยกเลิก", "Cancel")
        arr.Add("ตำแหน่ง", "Positon")
        arr.Add("รหัสประเภทพนักงาน", "Employee Type Code")
        arr.Add("ชื่อประเภทพนักงาน", "Employee Type Name")
        arr.Add("รหัสระดับพนักงาน", "Employee Level Code")
        arr.Add("ชื่อระดับพนักงาน", "Employee Level Name")
        arr.Add("รหัส", "Code")
        arr.Add("ชื่อ", "Name")
        arr.Add("รหัสพนักงาน", "Employee Code")
        arr.Add("ชื่อ-สกุล", "First Name - Last Name")
        arr.Add("สามารถเลือกช่วงรายการ โดยการกด Shift หรือ Ctrl แล้ว Click ขวา Check/Un check", "Can select multiple record by press Shift or Ctrl+Rigth Click , after that Check/Un-Check the record.")
        arr.Add("ตัวอย่าง Excel", "The example(Excel)")
        arr.Add("Import จาก Excel", "Import form Excel")
        arr.Add("ยกเว้น ip ในวงแลน", "IP Address")
        arr.Add("เปิด Compression", "On Compression")
        arr.Add("บันทึก", "Save")
        arr.Add("ปิด", "Close")
        arr.Add("เมนูการใช้งาน", "Form")
        arr.Add("ระบบทะเบียน", "Personal")
        arr.Add("รหัสเมนู", "Menu code")
        arr.Add("เพิ่ม", "Add")
        arr.Add("กำหนดสิทธิ์การใช้งาน", "System authorization")
        arr.Add("แก้ไข", "Edit")
        arr.Add("ชื่อเมนู (ไทย)", "Menu name")
        arr.Add("เลขที่รายงาน", "Report code")
        arr.Add("ชื่อรายงาน (ไทย)", "Report name")
        arr.Add("พิมพ์", "Print")
        arr.Add("View", "View")
        arr.Add("ส่งออกข้อมูล", "Export")
        arr.Add("ระบบเวลา", "Time")
        arr.Add("ระบบเงินเดือน", "Payroll")
        arr.Add("ตั้งค่าLabel", "Set label")
        arr.Add("ลำดับ", "No")
        arr.Add("ภาษาไทย", "Thai")
        arr.Add("ภาษาอังกฤษ", "English")
        arr.Add("ข้อมูลทั่วไป", "Information")
        arr.Add("แสดง", "Show")
        arr.Add("User ที่ 2", "User 2")
        arr.Add("ชื่อพนักงาน", "Employee name")
        arr.Add("กำหนดเมนู (WebEss)", "Menu setting (WebESS)")
        arr.Add("กำหนดเมนูการทำงานสำหรับพนักงานที่ Login คนเดียว (web Time)", "Menu setting for one user (Web Time).")
        arr.Add("กลุ่มการอนุมัติ", "Approve")
        arr.Add("รหัสกลุ่มการอนุมัติ", "Approve code")
        arr.Add("ผู้อนุมัติคนที่1", "Approve 1")
        arr.Add("ผู้อนุมัติคนที่2", "Approve 2")
        arr.Add("ผู้อนุมัติคนที่3", "Approve 3")
        arr.Add("ผู้อนุมัติคนที่4", "Approve 4")
        arr.Add("ผู้อนุมัติคนที่5", "Approve 5")
        arr.Add("ผู้อนุมัติคนที่6", "Approve 6")
        ' These spaced keys are distinct from the unspaced ones above, so both spellings of the
        ' approver captions are translated.
        arr.Add("ผู้อนุมัติคนที่ 1", "Approve 1")
        arr.Add("ผู้อนุมัติคนที่ 2", "Approve 2")
        arr.Add("ผู้อนุมัติคนที่ 3", "Approve 3")
        arr.Add("ผู้อนุมัติคนที่ 4", "Approve 4")
        arr.Add("ผู้อนุมัติคนที่ 5", "Approve 5")
        arr.Add("ผู้อนุมัติคนที่ 6", "Approve 6")
        arr.Add("บริษัทฯ", "company")
        arr.Add("เอาเฉพาะรายการที่ยังไม่ได้ตั้งกลุ่ม", "Not set approve only")
        arr.Add("ขอบเขต", "Choose")
        arr.Add("เลือกรายการ", "Choose item")
        arr.Add("เลือกข้อมูล", "Choose item")
        arr.Add("เลือกตาม User", "By user")
        arr.Add("กลุ่มอนุมัติ", "Approve")
        arr.Add("ถึง", "to")
        arr.Add("ทั้งหมด", "All")
        arr.Add("เลือกกลุ่มข้อมูล", "Choose by")
        arr.Add("เลือก", "Choose")
        arr.Add("ออก", "Close")
        arr.Add("ค้นหา", "Search")
        arr.Add("สิ่งที่ค้นหา", "Search")
        arr.Add("ใกล้เคียง", "Nearby")
        arr.Add("ตรงเงื่อนไข", "Whole word")
        arr.Add("อนุมัติการขอ OT", "Approve overtime")
        arr.Add("อนุมัติใบลา", "Approve request leave")
        arr.Add("อนุมัติลงเวลาทำงาน", "Approve working time")
        arr.Add("อนุมัติสวัสดิการ", "Approve welfare")
        arr.Add("อนุมัติสวัสดิการค่าพาหนะและค่าเบี้ยเลี้ยง", "Approve Allowance")
        arr.Add("อนุมัติการขออบรม (Tranning)", "Approve trainning")
        arr.Add("Copy รายการที่เลือกไปยัง", "Copy to")
    End Sub

    ''' <summary>
    ''' Returns the English text for a Thai caption, or the caption itself when arr has no usable
    ''' entry. For example, "บันทึก" becomes "Save" in English mode, while an unknown caption, or
    ''' any caption in Thai mode, comes back unchanged.
    ''' </summary>
    Public Function GetText(ByVal txt As String) As String
        Dim Value As String = ""
        ' A missing key makes the indexer throw KeyNotFoundException, and a Nothing key throws
        ' ArgumentNullException. Both are swallowed so that Value stays empty.
        Try
            Value = arr(txt)
        Catch ex As Exception

        End Try
        ' An empty Value means either no entry or an entry mapped to an empty string, and in both
        ' cases the original text is returned. If txt is Nothing, Nothing is returned.
        If Value = "" Then Value = txt
        Return Value
    End Function

    ''' <summary>
    ''' Translates each object passed in, then the texts of its direct child controls. It relies on
    ''' late binding through Object, so members such as Text and Controls are resolved at run time.
    ''' Nested children are not visited, so a panel inside a form needs to be passed as its own
    ''' argument.
    ''' </summary>
    Public Sub SetCtrl(ByVal ParamArray obja() As Object)
        Dim n As Integer = 1
        ' The initial value of n is replaced by the loop start of 0. An empty argument list skips
        ' the loop entirely.
        For n = 0 To obja.Length - 1
            Dim ObjCtrl As Object = obja(n)
            ' GroupBox, Form and TabPage have their own caption translated here, and their direct
            ' children are then handled by the loop further down.
            If TypeOf (ObjCtrl) Is GroupBox Then
                ObjCtrl.text = GetText(ObjCtrl.Text)
            ElseIf TypeOf (ObjCtrl) Is Form Then
                ObjCtrl.Text = GetText(ObjCtrl.Text)
            ElseIf TypeOf (ObjCtrl) Is TabPage Then
                ObjCtrl.text = GetText(ObjCtrl.text)
            ElseIf TypeOf (ObjCtrl) Is ContextMenuStrip Then
                ' Menu items are set through late binding inside a Try, so an item whose text
                ' cannot be set, such as one without a Text member, is skipped rather than
                ' stopping the loop.
                Dim xC As ContextMenuStrip = ObjCtrl
                For Each xm In xC.Items
                    Try
                        xm.text = GetText(xm.text)
                    Catch ex As Exception

                    End Try
                Next
                ' Exit Sub ends the whole call, not just this argument. Any objects listed after a
                ' ContextMenuStrip are left untouched, so callers need to pass context menus last.
                Exit Sub
            ElseIf TypeOf (ObjCtrl) Is ToolStripSplitButton Then
                ' A ToolStripSplitButton is a tool strip item and has no Controls collection, so
                ' Continue For moves to the next argument instead of falling into the child loop
                ' below.
                SetToolStripSplitButton(ObjCtrl)
                Continue For
            ElseIf TypeOf (ObjCtrl) Is ContextMenu Then
                Dim xC As ContextMenu = ObjCtrl
                For Each xm In xC.MenuItems
                    Try
                        xm.text = GetText(xm.text)
                    Catch ex As Exception

                    End Try
                Next
                ' As with ContextMenuStrip, this returns from SetCtrl, so later arguments in the
                ' same call are not processed.
                Exit Sub
            ElseIf TypeOf (ObjCtrl) Is Janus.Windows.ButtonBar.ButtonBar Then
                ' Only the first group's caption is translated, and the call fails if the bar has
                ' no groups. The bar then continues into the child-control loop below.
                ObjCtrl.Groups(0).Text = GetText(ObjCtrl.Groups(0).Text)
            End If

            ' A grid passed directly gets its columns translated instead of a child scan. The
            ' following ElseIf repeats the same test, so it is never reached.
            If TypeOf (ObjCtrl) Is Janus.Windows.GridEX.GridEX Then
                SetGridEX(ObjCtrl)
            ElseIf TypeOf (ObjCtrl) Is Janus.Windows.GridEX.GridEX Then
                SetGridEX(ObjCtrl)
            Else
                ' Any argument that reaches this loop needs a Controls member at run time;
                ' otherwise the late-bound call throws and is not caught here.
                For em As Integer = 0 To ObjCtrl.Controls.Count - 1
                    Dim cCtrl As Object = ObjCtrl.Controls(em)
                    ' Buttons, labels, radio buttons, group boxes, check boxes and tab pages are
                    ' all translated the same way; only their own text changes, not their
                    ' children's.
                    If TypeOf (cCtrl) Is Button Then
                        cCtrl.text = GetText(cCtrl.text)
                    ElseIf TypeOf (cCtrl) Is Label Then
                        cCtrl.text = GetText(cCtrl.text)
                    ElseIf TypeOf (cCtrl) Is RadioButton Then
                        cCtrl.text = GetText(cCtrl.text)
                    ElseIf TypeOf (cCtrl) Is GroupBox Then
                        cCtrl.text = GetText(cCtrl.text)
                    ElseIf TypeOf (cCtrl) Is CheckBox Then
                        cCtrl.text = GetText(cCtrl.text)
                    ElseIf TypeOf (cCtrl) Is TabPage Then
                        cCtrl.text = GetText(cCtrl.text)
                    ElseIf TypeOf (cCtrl) Is Janus.Windows.GridEX.GridEX Then
                        SetGridEX(cCtrl)
                    ElseIf TypeOf (ObjCtrl) Is ToolStripSplitButton Then
                        SetToolStripSplitButton(ObjCtrl)
                    ElseIf TypeOf (cCtrl) Is Janus.Windows.GridEX.EditControls.MultiColumnCombo Then
                        ' The drop-down column captions of a multi-column combo are translated,
                        ' and a non-empty Tag becomes the column's DataMember, following the same
                        ' Tag convention as SetGridEX.
                        For Each xCol As Janus.Windows.GridEX.GridEXColumn In cCtrl.DropDownList.Columns
                            xCol.Caption = GetText(xCol.Caption)
                            ' Appending "" turns a Nothing Tag into an empty string, so columns
                            ' without a Tag are skipped rather than causing an error.
                            If xCol.Tag & "" <> "" Then
                                xCol.DataMember = xCol.Tag
                            End If
                        Next
                    End If
                Next
            End If
        Next

    End Sub

    ''' <summary>
    ''' Translates a split button's caption and each of its drop-down items. Every assignment is
    ''' wrapped in a Try so that one failing item does not stop the rest.
    ''' </summary>
    Private Sub SetToolStripSplitButton(ByVal xObj As ToolStripSplitButton)
        Try
            xObj.Text = GetText(xObj.Text)
        Catch ex As Exception

        End Try

        ' Only the first level of DropDownItems is visited; sub-menus under these items keep their
        ' original text.
        For Each xm In xObj.DropDownItems
            Try
                xm.text = GetText(xm.text)
            Catch ex As Exception

            End Try
        Next



    End Sub

    ''' <summary>
    ''' Translates every root-table column caption of a Janus grid. It then uses each column's Tag
    ''' to bind data: to the column's drop-down display member, to a caption and data member pair,
    ''' or to the data member alone.
    ''' </summary>
    Private Sub SetGridEX(ByVal xGex As Janus.Windows.GridEX.GridEX)
        For Each xC As Janus.Windows.GridEX.GridEXColumn In xGex.RootTable.Columns
            xC.Caption = GetText(xC.Caption)
            ' Columns with an empty or Nothing Tag only get their caption translated and keep
            ' their designer binding.
            If xC.Tag & "" <> "" Then
                ' When the column has a drop-down, the Tag names the field the drop-down displays.
                ' The drop-down's own columns are translated and bound from their own Tags in the
                ' same way.
                If xC.DropDown IsNot Nothing Then
                    Dim xDropDown As Janus.Windows.GridEX.GridEXDropDown = xC.DropDown
                    xDropDown.DisplayMember = xC.Tag
                    For Each yC In xDropDown.Columns
                        yC.Caption = GetText(yC.Caption)
                        If yC.Tag & "" <> "" Then
                            yC.DataMember = yC.Tag
                        End If
                    Next
                Else
                    ' Without a drop-down, the Tag is read as "Caption,DataMember". For example,
                    ' "Employee,EmpCode" gives caption "Employee" and data member "EmpCode".
                    Dim aryTxt() As String = (xC.Tag & "").Split(",")
                    ' Only exactly two parts use the pair form. A Tag such as "EmpCode", or one
                    ' with more commas such as "a,b,c", is assigned whole as the DataMember.
                    If aryTxt.Length = 2 Then
                        ' This replaces the caption just translated with the raw text from the
                        ' Tag, which does not pass through GetText.
                        xC.Caption = aryTxt(0)
                        xC.DataMember = aryTxt(1)
                    Else
                        xC.DataMember = xC.Tag
                    End If
                End If
            End If
        Next
        ' Grids with no column sets make ColumnSets(0) throw, and the Try lets those grids pass
        ' without a column-set caption.
        Try
            xGex.RootTable.ColumnSets(0).Caption = GetText(xGex.RootTable.ColumnSets(0).Caption)
        Catch ex As Exception

        End Try

    End Sub

#End Region

#Region "Property"

    ''' <summary>
    ''' The public fields start in Thai and are reassigned in English by SetText for non-Thai
    ''' languages. They are mutable, so any caller can change them for every user of this instance.
    ''' </summary>
    Public กะ As String = "กะ"
    Public ไม่สามารถเข้าระบบได้ As String = "ไม่สามารถเข้าระบบได้"
    Public ตรวจสอบการติดต่อฐานข้อมูลก่อน As String = "ตรวจสอบการติดต่อฐานข้อมูลก่อน"
    Public บันทึกเสร็จเรียบร้อย_เข้าโปรแกรมใหม่ As String = "บันทึกเสร็จเรียบร้อย เข้าโปรแกรมใหม่"
    Public ชื่องาน As String = "ชื่องาน"
    Public คุณต้องการที่จะโอน As String = "คุณต้องการที่จะโอน"
    Public ส่งระบบเงินเดือนใช่หรือไม่ As String = "ส่งระบบเงินเดือนใช่หรือไม่"
    Public มีข้อมูลซ้ำ As String = "มีข้อมูลซ้ำ"
    Public การติดตั้งค่า As String = "การติดตั้งค่า"
    Public เสร็จเรียบร้อย As String = "เสร็จเรียบร้อย"
    Public บันทึกเสร็จเรียบร้อย As String = "บันทึกเสร็จเรียบร้อย"
    Public ข้อความ As String = "ข้อความ"
    Public คุณต้องการที่จะลบข้อมูลใช่หรือไม่ As String = "คุณต้องการที่จะลบข้อมูลใช่หรือไม่"
    Public คุณต้องการที่จะลบกลุ่มอนุมัติใช่หรือไม่ As String = "คุณต้องการที่จะลบกลุ่มการอนุมัติ ใช่หรือไม่"
    Public คุณต้องการที่จะบันทึกการเพิ่มใช่หรือไม่ As String = "คุณต้องการที่จะบันทึกการเพิ่มใช่หรือไม่"
    Public คำเตือน As String = "คำเตือน"
    Public มีค่าเป็นว่างไม่ได้ As String = "มีค่าเป็นว่างไม่ได้"
    Public ไม่สามารถบันทึกได้ As String = "ไม่สามารถบันทึกได้"
    Public คุณต้องการที่จะบันทึกการแก้ไขข้อมูลใช่หรือไม่ As String = "คุณต้องการที่จะบันทึกการแก้ไขข้อมูลใช่หรือไม่"
    Public ยังไม่เลือกสถานะการบันทึก As String = "ยังไม่เลือกสถานะการบันทึก"
    Public ยังไม่ได้ใส่เวลา As String = "ยังไม่ได้ใส่เวลา"
    Public วัน As String = "วัน"
    Public ไม่พบข้อมูลที่ค้นหา As String = "ไม่พบข้อมูลที่ค้นหา"
    Public ประมวลผลวันทำงานเสร็จเรียบร้อย As String = "ประมวลผลวันทำงานเสร็จเรียบร้อย"
    Public ประมวลผลวันทำงานสรุปต่องวดเสร็จเรียบร้อย As String = "ประมวลผลวันทำงานสรุปต่องวดเสร็จเรียบร้อย"
    Public ยังไม่เริ่มงาน As String = "ยังไม่เริ่มงาน"
    Public ลาออกระหว่างงวด As String = "ลาออกระหว่างงวด"
    Public ไม่มีวันเริ่มงาน As String = "ไม่มีวันเริ่มงาน"
    Public ไม่มีการตั้งค่าบริษัท_เรื่องการปัดเศษ As String = "ไม่มีการตั้งค่าบริษัท เรื่องการปัดเศษ"
    Public ไม่มีการตั้งค่าบริษัท As String = "ไม่มีการตั้งค่าบริษัท"
    Public ไม่มีการตั้งค่าบริษัท_เรื่องกะงาน As String = "ไม่มีการตั้งค่าบริษัท เรื่องกะงาน"
    Public ไม่มีการตั้งค่าใน_DataTime As String = "ไม่มีการตั้งค่าใน DataTime"
    Public ไม่พบการตั้งกะงาน As String = "ไม่พบการตั้งกะงาน"
    Public ไม่มีกะงานนี้ในการตั้งค่ากะงาน As String = "ไม่มีกะงานนี้ในการตั้งค่ากะงาน"
    Public สาย As String = "สาย"
    Public เกิน As String = "เกิน"
    Public คิดหักขาดงาน As String = "คิดหักขาดงาน"
    Public ออกก่อน As String = "ออกก่อน"
    Public ครึ่งแรกไม่ได้รูดบัตร As String = "ครึ่งแรกไม่ได้รูดบัตร"
    Public ครึ่งหลังไม่ได้รูดบัตร As String = "ครึ่งหลังไม่ได้รูดบัตร"
    Public หักเงิน As String = "หักเงิน"
    Public นับวันทำงาน As String = "นับวันทำงาน"
    Public นับวันขาดงาน As String = "นับวันขาดงาน"
    Public ไม่สามารถลบได้ As String = "ไม่สามารถลบได้"
    Public ชื่อกะ As String = "ชื่อกะ"
    Public เริ่มรูดบัตร As String = "เริ่มรูดบัตร"
    Public เข้างาน As String = "เข้างาน"
    Public เริ่มสาย As String = "เริ่มสาย"
    Public พัก As String = "พัก"
    Public เลิกงาน As String = "เลิกงาน"
    Public ลาหักเงิน As String = "ลาหักเงิน"
    Public ลาไม่หักเงิน As String = "ลาไม่หักเงิน"
    Public กะต่อไป As String = "กะต่อไป"
    Public รายวัน As String = "รายวัน"
    Public รายเดือน As String = "รายเดือน"
    Public เริ่ม As String = "เริ่ม"
    Public ถึง As String = "ถึง"
    Public นับสายที่ As String = "นับสายที่"
    Public มีขอโอทีอัตโนมัติ As String = "มีขอโอทีอัตโนมัติ"
    Public โอทีปรกติ As String = "โอทีปรกติ"
    Public โอทีช่วงเช้า As String = "โอทีช่วงเช้า"
    Public โอทีพัก As String = "โอทีพัก"
    Public โอทีหลังเลิกงาน As String = "โอทีหลังเลิกงาน"
    Public โอทีพิเศษ As String = "โอทีพิเศษ"
    Public ค่ากะ As String = "ค่ากะ"
    Public ค่าอาหาร As String = "ค่าอาหาร"
    Public ค่ากะโอที As String = "ค่ากะโอที"
    Public ค่าอาหารโอที As String = "ค่าอาหารโอที"
    Public ค่ากะเกินโอที As String = "ค่ากะเกินโอที"
    Public ค่าอาหารเกินโอที As String = "ค่าอาหารเกินโอที"
    Public ค่าควบกะ As String = "ค่าควบกะ"
    Public พิเศษ As String = "พิเศษ"
    Public จ่ายเต็ม As String = "จ่ายเต็ม"
    Public จ่ายครึ่ง As String = "จ่ายครึ่ง"
    Public ไม่จ่าย As String = "ไม่จ่าย"
    Public ไม่รูดครึ่งหนึ่งวัน As String = "ไม่รูดครึ่งหนึ่งวัน"
    Public ทำควบกะ_2_กะในวัน As String = "ทำควบกะ 2 กะในวัน"
    Public กะงานวันนี้ As String = "กะงานวันนี้"
    Public บาท As String = "บาท"
    Public สถานะปกติ As String = "สถานะปกติ"
    Public สถานะแก้ไข As String = "สถานะแก้ไข"
    Public สถานะเพิ่ม As String = "สถานะเพิ่ม"
    Public โอที As String = "โอที"
    Public ขาดงาน As String = "ขาดงาน"
    Public ตรวจสอบการเลือกเงื่อนไข As String = "ตรวจสอบการเลือกเงื่อนไข"
    Public ปี As String = "ปี"
    Public เดือน As String = "เดือน"
    Public งวด As String = "งวด"
    Public มีการใช้ข้อมูลอยู่ As String = "มีการใช้ข้อมูลอยู่"
    Public ระหว่างวันที่ As String = "ระหว่างวันที่"
    Public วันที่ As String = "วันที่"
    Public รหัสพนักงาน As String = "รหัสพนักงาน"
    Public ป้อนรหัส As String = "ป้อนรหัส"
    Public รหัสผ่าน As String = "รหัสผ่าน"
    Public ป้อนรหัสผ่านไม่ถูกต้อง As String = "ป้อนรหัสผ่านไม่ถูกต้อง"
    Public วันหยุดปกติ As String = "วันหยุดปกติ"
    Public วันหยุดประจำปี As String = "วันหยุดประจำปี"
    Public ระดับการลา As String = "ระดับการลา"
    Public ผลการทำงาน As String = "ผลการทำงาน"
    Public ผู้ใช้ไม่ถูกต้อง As String = "ผู้ใช้ไม่ถูกต้อง"
    Public รหัสผ่านไม่ถูกต้อง As String = "รหัสผ่านไม่ถูกต้อง"
    Public ยืนยันรหัสผ่านไม่ถูกต้อง As String = "ยืนยันรหัสผ่านไม่ถูกต้อง"
    Public นาที As String = "นาที"
    Public ตรวจสอบเรื่องสิทธิ์ As String = "ตรวจสอบเรื่องสิทธิ์  ไม่สามารถเข้าสู่การใช้งานได้เพราะไม่ได้กำหนดสิทธิ์ไว้"
    Public พักร้อน As String = "พักร้อน"
    Public เบี้ยขยัน As String = "เบี้ยขยัน"
    Public ยังไม่ได้เลือกชนิดการลา As String = "ยังไม่ได้เลือกชนิดการลา"
    Public ไม่รูดเข้า As String = "ไม่รูดเข้า"
    Public ไม่รูดออก As String = "ไม่รูดออก"
    ''' <summary>
    ''' The trailing spaces are part of the value, here and in the English text, so any comparison
    ''' or layout that uses this field sees them.
    ''' </summary>
    Public ระบบเวลา As String = "ระบบเวลา                 "
    Public การตั้งค่าบริษัท As String = "การตั้งค่าบริษัท"
    Public การตั้งค่ากะงาน As String = "การตั้งค่ากะงาน"
    Public การตั้งค่าปัดเศษเวลา As String = "การตั้งค่าปัดเศษเวลา"
    Public การตั้งค่าวันหยุดประจำปี As String = "การตั้งค่าวันหยุดประจำปี"
    Public การตั้งค่าระดับการลา As String = "การตั้งค่าระดับการลา"
    Public การตั้งค่างวดการจ่ายเงินเดือน As String = "การตั้งค่างวดการจ่ายเงินเดือน"
    Public ชื่อการลา As String = "ชื่อการลา"
    Public ข้อมูลทะเบียนประวัติ As String = "ข้อมูลทะเบียนประวัติ"
    Public บันทึกการลาสะสม As String = "บันทึกการลาสะสม"
    Public บันทึกใบลา As String = "บันทึกใบลา"
    Public การขอโอทีแบบปกติ As String = "การขอโอทีแบบปกติ"
    Public การขอโอทีแบบพิเศษ As String = "การขอโอทีแบบพิเศษ"
    Public การขอโอทีแบบอัตโนมัติ As String = "การขอโอทีแบบอัตโนมัติ"
    Public การตั้งกะงานแต่ละคน As String = "การตั้งกะงานแต่ละคน"
    Public การตั้งกะงานเป็นกลุ่ม As String = "การตั้งกะงานเป็นกลุ่ม"
    Public การเปลี่ยนกะงาน As String = "การเปลี่ยนกะงาน"
    Public การตั้งแม่แบบกะงาน As String = "การตั้งแม่แบบกะงาน"
    Public ตัวช่วยตั้งกะแม่แบบ As String = "ตัวช่วยตั้งกะแม่แบบ"
    Public บึนทึกพนักงานที่ไม่จ่ายเงินวันหยุดประจำปี As String = "บันทึกพนักงานที่ไม่จ่ายเงินวันหยุดประจำปี"
    Public รับข้อมูลจากเครื่องรูดบัตร As String = "รับข้อมูลจากเครื่องรูดบัตร"
    Public ตรวจสอบข้อมูลดิบ As String = "ตรวจสอบข้อมูลดิบ"
    Public เพิ่มข้อมูลเวลากลุ่ม As String = "เพิ่มข้อมูลเวลา (กลุ่ม)"
    Public ตรวจสอบข้อมูลหลังการประมวลผลวันทำงาน As String = "ตรวจสอบข้อมูลหลังการประมวลผลวันทำงาน"
    Public ตราจสอบข้อมูลหลังการประมวลผลวันทำงานส่งระบบเงินเดือน As String = "ตราจสอบข้อมูลหลังการประมวลผลวันทำงานส่งระบบเงินเดือน"
    Public สรุปรายงานการปฏิบัติงาน As String = "สรุปรายงานการปฏิบัติงาน"
    Public คุณต้องการที่จะตั้งรหัสเบี้ยขยันใช่หรือไม่ As String = "คุณต้องการที่จะตั้งรหัสเบี้ยขยันใช่หรือไม่"
    Public คุณต้องตั้งค่าใช่หรือไม่ As String = "คุณต้องตั้งค่าใช่หรือไม่"
    Public คุณต้องการที่จะประมวลผลใช่หรือไม่ As String = "คุณต้องการที่จะประมวลผลใช่หรือไม่"
    Public คุณต้องการที่จะโอนสิทธิ์พักร้อนใช่หรือไม่ As String = "คุณต้องการที่จะโอนสิทธิ์พักร้อนใช่หรือไม่"
    Public ค่ากล้อง As String = "ค่ากล้อง"
    Public เรียงตามรหัสพนักงาน As String = "เรียงตามรหัสพนักงาน"
    Public เลือกข้อมูลที่ต้องการส่งออกก่อน As String = "เลือกข้อมูลที่ต้องการส่งออกก่อน"
    Public ไม่สามารถส่งข้อมูลออกได้เนื่องจากเงือนไขผิดพลาด As String = "ไม่สามารถส่งข้อมูลออกได้เนื่องจากเงือนไขผิดพลาด"
    Public คุณต้องการที่เปิดไฟล์หรือไม่ As String = "คุณต้องการที่เปิดไฟล์หรือไม่"
    Public ไม่สามารถเปิดไฟล์ได้ As String = "ไม่สามารถเปิดไฟล์ได้"
    Public ลบ As String = "ลบ"
    Public เพิ่มเวลา As String = "เพิ่มเวลา"
    Public ข้อความแจ้งเตือนถึงคุณ As String = "ข้อความแจ้งเตือนถึงคุณ"
    Public เพิ่มข้อความแจ้งเตือน As String = "เพิ่มข้อความแจ้งเตือน"
    Public ทำงานยังไม่ถึงปี_ไม่มีสิทธิ์ลาพักร้อน As String = "ทำงานยังไม่ถึงปี ไม่มีสิทธิ์ลาพักร้อน"
    Public ลาแทนโอที As String = "ลาแทนโอที"
    Public ตรวจสอบวันที่ก่อน As String = "กรุณาตรวจสอบวันที่ ใหม่อีกครั้ง"
    Public คุณต้องการที่จะลบข้อมูลระบบใช่หรือไม่ As String = "คุณต้องการที่จะลบข้อมูลระบบใช่หรือไม่"
    Public คุณไม่มีสิทธิ์ดูรายงานได้ As String = "คุณไม่มีสิทธิ์ดูรายงานนี้ได้"
    Public การส่งผิดพลาด As String = "การส่งผิดพลาด"
    Public เงินจูงใจ As String = "เงินจูงใจ"
    Public ลบข้อมูลเสร็จเรียบร้อย As String = "ลบข้อมูลเสร็จเรียบร้อย"
    Public โอนข้อมูลเสร็จเรียบร้อย As String = "โอนข้อมูลเสร็จเรียบร้อย"
    Public ตั้งชื่อแม่แบบ As String = "ตั้งชื่อแม่แบบ"
    Public ตั้งชื่อกลุ่มวันหยุดประจำปี As String = "ตั้งชื่อกลุ่มวันหยุดประจำปี"
    Public ตั้งชื่องาน As String = "ตั้งชื่องาน"
    Public รวมเวลา As String = "รวมเวลา"
    Public หมายเหตุ As String = "หมายเหตุ"
    Public แม่แบบวันหยุด As String = "แม่แบบวันหยุด"
    ''' <summary>
    ''' SetText does not assign this field, so it keeps its initial "Export Excel" text in both
    ''' languages.
    ''' </summary>
    Public กำลังส่งข้อมูลออก_Excel As String = "Export Excel"
    Public กำลังเตรียมข้อมูล As String = "  กำลังเตรียมข้อมูล  "
    Public ประเภทพนักงาน As String = "ประเภทพนักงาน "
    Public ระดับพนักงาน As String = "ระดับพนักงาน"
    Public ตำแหน่ง As String = "ตำแหน่ง"
    ''' <summary>
    ''' This field and several after it (for example กำลังเตรียมข้อมูล, ไม่พบการตั้งค่าเบี้ยขยัน and
    ''' เรียงตามตำแหน่ง) are not assigned in SetText, so they keep their Thai text in English mode
    ''' as well.
    ''' </summary>
    Public หักขาดเพิ่ม As String = "หักขาดเพิ่ม"
    Public เลือก_งวดเบี้ยขยัน As String = "เลือก งวดเบี้ยขยัน"
    Public ไม่แสดงข้อมูลพนักงาน As String = "ไม่แสดงข้อมูลพนักงาน"
    Public ยังไม่ครบทดลองงานไม่มีสิทธิ์ลาทุกชนิด As String = "ยังไม่ครบทดลองงานไม่มีสิทธิ์ลาทุกชนิด"
    Public ครบทดลองงาน As String = "ครบทดลองงาน"
    Public ตรวจสอบวันเริ่มงาน_วันครบ As String = "ตรวจสอบวันเริ่มงาน-วันครบทดลองงาน ว่าเป็นว่างหรือไม่"
    Public ยกเลิก As String = "ยกเลิก"
    Public การ์ด As String = "การ์ด"
    Public ตาราง As String = "ตาราง"
    Public พิมพ์ตาราง As String = "พิมพ์ตาราง"
    Public ยอดสะสมตั้งแต่ As String = "ยอดสะสมตั้งแต่"
    Public เลือกรายการข้อมูลก่อน As String = "เลือกรายการข้อมูลก่อน"
    Public สับเปลี่ยนวันหยุด As String = "สับเปลี่ยนวันหยุด"
    ''' <summary>
    ''' To add an English value for a new field, assign it inside SetText after the Thai check; an
    ''' initializer here only sets the Thai value.
    ''' </summary>
    Public ไม่พบการตั้งค่าเบี้ยขยัน As String = "ไม่พบการตั้งค่าเบี้ยขยัน"
    Public มีการขอใช้วันหยุดนี้ไปแล้วในปีนี้ As String = "มีการขอใช้วันหยุดนี้ไปแล้วในปีนี้ "
    Public ยกเวรให้พนักงานท่านอื่น As String = "ยกเวรให้พนักงานท่านอื่น "
    Public พนักงานท่านอื่นยกเวรให้ As String = "พนักงานท่านอื่นยกเวรให้ "
    Public เรียงตามตำแหน่ง As String = "เรียงตามตำแหน่ง"

#End Region

End Class
