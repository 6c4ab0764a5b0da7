' Checks and reports software licenses whose serial and version live under a per-product registry
' key in the current user's hive. The constructor loads a list of request codes and keeps its
' first entry as this machine's request code. GetLicenseState and GetLicenseStates read the stored
' serial, choose one of two GetCodeState decoders, check the stored version, and open
' LicenseDialog when the result is not LicenseOK, calling themselves again after a registration.
' GetLicenseData overloads decode the same serial only to report its expiry, codes and product
' type. Results are kept in instance fields and in shared variables such as stLicense and
' LicenseGlobal.sExpiredDate.
#Region " Imports "

Imports System.Runtime.InteropServices
Imports Microsoft.Win32
Imports SELNETOR_SEED

#End Region

#Region " LicenseInfo Class "

<ComVisible(True)> Public Class LicenseInfo

#Region " PUBLIC DECLARATIONS"
    ''' <summary>
    ''' Public copies of the last values written by the Sub overloads of GetLicenseData; "Unlimited"
    ''' and "unKnown" are also possible expiry texts.
    ''' </summary>
    Public m_ExpiredDate As String      '만료날짜
    Public m_RequestCode As String      '요청코드
    Public m_ProductCode As String      '제품코드
    ''' <summary>
    ''' Values are ordered so a caller can compare against LicenseOK; TRUE_USER and Demo are aliases
    ''' of LicenseOK and share its value 5.
    ''' </summary>
    Public Enum LicenseState
        Initial = 0                     '처음시작인지 상태
        NullSerial = 1                  '시리얼번호 입력 필요
        VersionMisMatched = 2           '버전 불일치
        FailedLicense = 3               '유효하지 않은 시리얼번호
        ExpiredLicense = 4              '기간 만료
        LicenseOK = 5                   '라이센스 유효
        TRUE_USER = LicenseOK           '정상 사용자 (라이센스 유효)
        Demo = LicenseOK                '이보다 낮은 상태는 실행 불가
    End Enum
    '제품 종류
    Public Enum FileMangerProduct
        ''' <summary>
        ''' STD is the first member and so equals 0, which makes it the default for an unassigned
        ''' FileMangerProduct field or ByRef variable.
        ''' </summary>
        STD
        PRO
        HMC
        HHI
        TOP
        rtnError
    End Enum

    ''' <summary>
    ''' Returned by the function overload of GetLicenseData; fields left unset stay Nothing, and
    ''' FileManagerType then stays STD.
    ''' </summary>
    Public Structure LicenseData
        Public ExpiredDate As String
        Public RequestCode As String
        Public ProductCode As String
        Public FileManagerType As FileMangerProduct
    End Structure

#End Region

#Region " LicenseInfo Class : Object Properties. "

    Public ReadOnly Property Version() As Integer
        Get
            Version = mvarVersion
        End Get
    End Property

    ''' <summary>
    ''' Holds whatever GetLicenseState or GetLicenseStates last stored, and
    ''' getExpiredLicenseDateCheck uses it to open the registry key, so one of them must run first.
    ''' </summary>
    Public ReadOnly Property ProductName() As String
        Get
            ProductName = mvarProductName
        End Get
    End Property

    Public ReadOnly Property ProductCode() As String
        Get
            ProductCode = mvarProductCode
        End Get
    End Property

    ''' <summary>
    ''' Set once by the constructor from the first request code in the loaded list.
    ''' </summary>
    Public ReadOnly Property RequestCode() As String
        Get
            RequestCode = mvarRequestCode
        End Get
    End Property

    '제품종류문자열 리턴
    Private Function GetProductType(ByVal key As String) As String
        ' Decodes the product-type letters from one serial part: the first four hex pairs become
        ' numbers, the last pair mod 10 is subtracted from each of the first three, and each
        ' result plus 55 becomes one character.
        Dim i As Integer
        Dim deckey(3) As Integer    '디코드키
        Dim Thirdkey As Integer
        Dim CodeArray(2) As Integer '코드어레이
        Dim strProductType As String = ""
        For i = 0 To UBound(deckey)
            ' Each pass reads two hex characters at positions 1, 3, 5 and 7; a shorter key makes
            ' Mid return an empty text and the value becomes 0.
            deckey(i) = Val("&H" & Mid$(key, (i + 1) * 2 - 1, 2))
        Next i
        ' Worked example: key "1415160D" gives 20, 21 and 22, and 13 Mod 10 = 3.
        Thirdkey = deckey(3) Mod 10
        For i = 0 To UBound(CodeArray)
            CodeArray(i) = deckey(i) - Thirdkey
            ' Continuing the example: 17, 18 and 19 plus 55 give character codes 72, 73 and 74, so
            ' the result is "HIJ".
            strProductType = strProductType & Chr(CodeArray(i) + 55)
        Next i
        Return strProductType
    End Function

    '만료날짜,요청코드,제품코드 값 가져오기
    Public Sub GetLicenseData(ByVal ProductName As String, ByVal Version As Integer, ByVal ProductKey As String, ByRef ExpiredDate As String, ByRef RequestCode As String, ByRef ProductCode As String)

        '16byte codearray,deckey
        Dim CodeArray(15), DecKey(15) As String, i As Integer
        '초기화
        Dim ProductReqCode As String = "", strTemp As String = ""

        Dim rsKey As RegistryKey

        Dim SeedDecrypt As New SEED
        Dim tempDecNum As String = ""

        ' Reports the expiry, request code and serial for a product without validating the
        ' license; dashes are removed from the key so each of its first 16 characters is one hex
        ' digit.
        ProductKey = Replace(ProductKey, "-", "")

        '현재 유저아래 YCDIS라는 서브키가 없으면 생성
        rsKey = Registry.CurrentUser.CreateSubKey("SYVODEX\LicenseManager\" & ProductName, RegistryKeyPermissionCheck.ReadWriteSubTree)

        ' A missing registry value comes back as Nothing, which VB string comparison treats as
        ' equal to "", so the early exit leaves all ByRef outputs unchanged.
        m_ProductCode = rsKey.GetValue("Serial")
        m_RequestCode = mvarRequestCode

        If m_ProductCode = "" Then
            Exit Sub
        End If
        ProductCode = m_ProductCode
        RequestCode = m_RequestCode

        '제품코드를 숫자로 변환
        ProductReqCode = Replace(m_ProductCode, "-", "")

        ' The key is closed only on this path; the empty-serial exit above returns before reaching
        ' it.
        rsKey.Close()
        rsKey = Nothing

        ' CodeArray takes 16 hex pairs from the serial and DecKey takes one value from 0 to 15 per
        ' key character; both arrays are String arrays in this overload.
        For i = 0 To 15
            CodeArray(i) = Val("&H" & Mid(ProductReqCode, (i + 1) * 2 - 1, 2))
            DecKey(i) = Val("&H" & Mid(ProductKey, i + 1, 1))
        Next

        '24byte서로다른제품코드auth 
        If ProductReqCode.Length = 40 Then
            ' A 40-character serial drops its middle eight characters (positions 16 to 23) to
            ' leave 32; any other length keeps the dashed serial already copied into ProductCode.
            ProductCode = ProductReqCode.Substring(0, 16) & ProductReqCode.Substring(24, 16)
        ElseIf ProductReqCode.Length = 32 Then
            ProductCode = ProductReqCode
        End If

        'tempDecNum에 CODEARRAY DECODEARRAY 값 셋팅하여 값 셋팅
        'seed nEncData = 00000100 --> 0000
        '연, 월 : 0000 , 0100 --> 0004
        tempDecNum = SeedDecrypt.Decryption(ProductCode, DecKey)
        ' Characters 14 to 17 of the decrypted text hold the expiry; the marker value is reported
        ' as an unlimited license and ends the method before any date conversion.
        If tempDecNum.Substring(14, 4) = "9674" Then
            'Unlimited
            m_ExpiredDate = "Unlimited"
            ExpiredDate = m_ExpiredDate
            Exit Sub
        Else
            ' Prefixing "04" makes a six-digit number from 40000 to 49999, read as an OLE
            ' Automation day count; for example "1234" becomes 41234 days.
            strTemp = "04" & tempDecNum.Substring(14, 4)
        End If

        '값이 바른지 에러 확인.
        On Error Resume Next
        ' Conversion errors are swallowed here, so a value that is not numeric leaves the expiry
        ' text as "unKnown" when it ends up empty instead of raising an error.
        m_ExpiredDate = Date.FromOADate(strTemp)
        If m_ExpiredDate = "" Then
            m_ExpiredDate = "unKnown"
        End If
        ExpiredDate = m_ExpiredDate
        On Error GoTo 0

    End Sub


    '제품 라이센스 만기일, 인증키, 요청코드, 시리얼번호  = ExpiredDate, RequestCode, ProductCode
    'CHECKSHEET = 만기일 확인부분 수정
    Public Function GetLicenseState(ByVal ProductName As String, ByVal Version As Integer, ByVal ProductKey As String, ByVal m_process_32 As Boolean, ByRef filemanagerType As FileMangerProduct) As LicenseState
        ' Decides whether the product may run: it validates the inputs, reads the stored serial
        ' and version, checks the serial's shape, decodes it with one of the GetCodeState
        ' overloads and checks the version. Anything short of LicenseOK opens LicenseDialog and
        ' may start a fresh check. For the file-manager product the decoded product type is
        ' returned through filemanagerType.
        Dim TargetForm As LicenseDialog
        Dim rsKey As RegistryKey
        Dim strProductVersion As String

        ' The raised error stops the call here, so the shared state below is set only for a
        ' non-blank name and a non-zero version.
        If Trim(ProductName) = "" Or Version = 0 Then
            Err.Raise(-2147221503, "License Manager", "라이센스 확인을 위한 기본정보가 누락되었습니다.")
            Exit Function
        Else

            mvarProductName = ProductName
            '제품이름
            sProductName = ProductName

            mvarVersion = Version

            '현재 유저아래 YCDIS라는 서브키가 없으면 생성
            rsKey = Registry.CurrentUser.CreateSubKey("SYVODEX\LicenseManager\" & ProductName, RegistryKeyPermissionCheck.ReadWriteSubTree)
            ' Serial and Version are read before the key is closed so the version check further
            ' down can use them.
            mvarProductCode = rsKey.GetValue("Serial")
            strProductVersion = rsKey.GetValue("Version")

            sProductVer = mvarVersion

            '제품코드가 없으면 바로 Dialog띄운다.
            If mvarProductCode Is Nothing Or mvarProductCode = "" Then
                sProductVer = mvarVersion
                sRequestCode = mvarRequestCode
                '제품코드
                sProductCode = mvarProductCode
                stLicense = LicenseState.FailedLicense
            Else
                '제품코드가 있는 경우
                Dim arrCode() As String = mvarProductCode.Split("-")
                ' bCheckCode stays True only when the serial has passed every shape rule below;
                ' the decode and the version check run only while it is True.
                Dim bCheckCode As Boolean = True

                ''제품 이름이 SEFileManager일경우 오류 하나라도 발생하면 다시 입력    '' 내부로 옮김 : 2014.03.10
                If ProductName.ToLower() = "sefilemanager" And arrCode.Length > 5 Then
                    ' For the file-manager product a serial with more than five dash-separated
                    ' parts is rejected outright.
                    stLicense = LicenseState.FailedLicense
                    bCheckCode = False

                    'SEF일 경우 제품별 인증번호 유효성 테스트
                ElseIf ProductName.ToLower() = "sefilemanager" And arrCode.Length = 5 Then
                    ' The five-part file-manager serial is rebuilt without its third part, for
                    ' example "A-B-T-C-D" becomes "A-B-C-D", because the third part carries the
                    ' product type rather than key data.
                    Dim sNewKey As String = arrCode(0) & "-" & arrCode(1) & "-" & arrCode(3) & "-" & arrCode(4)
                    Dim uCSF As String = GetProductType(arrCode(2))
                    mvarProductCode = sNewKey

                    ' The decoded letters are matched without regard to case; an unknown type
                    ' becomes STD and also fails the license.
                    Select Case uCSF.ToLower

                        Case "hhi"
                            filemanagerType = FileMangerProduct.HHI

                        Case "hmc"
                            filemanagerType = FileMangerProduct.HMC

                        Case "pro"
                            filemanagerType = FileMangerProduct.PRO

                        Case "top"
                            filemanagerType = FileMangerProduct.TOP

                        Case Else
                            filemanagerType = FileMangerProduct.STD
                            sProductVer = mvarVersion
                            sRequestCode = mvarRequestCode
                            sProductCode = mvarProductCode
                            '인증실패
                            stLicense = LicenseState.FailedLicense
                            bCheckCode = False
                    End Select

                    ' Stored again after the Select so the decoders below receive the four-part
                    ' serial in every case that passes.
                    mvarProductCode = sNewKey

                ElseIf ProductName.ToLower() <> "sefilemanager" And arrCode.Length = 5 Then
                    ' Five-part serials belong only to the file-manager product; any other product
                    ' with five parts fails.
                    sProductVer = mvarVersion
                    sRequestCode = mvarRequestCode
                    '제품코드
                    sProductCode = mvarProductCode
                    '인증실패
                    stLicense = LicenseState.FailedLicense
                    bCheckCode = False

                ElseIf ProductName.ToLower() = "sefilemanager" And arrCode.Length = 4 Then
                    ' A four-part serial without a type part is not accepted for the file-manager
                    ' product.
                    sProductVer = mvarVersion
                    sRequestCode = mvarRequestCode
                    sProductCode = mvarProductCode
                    '인증실패
                    stLicense = LicenseState.FailedLicense
                    bCheckCode = False
                End If

                If bCheckCode Then
                    ' The caller's process flag picks the decoder: True uses the byte-based
                    ' overload, False uses the SEED-based one.
                    If m_process_32 = True Then
                        stLicense = GetCodeState(mvarProductCode, ProductKey)
                    Else
                        stLicense = GetCodeState(mvarProductCode, ProductKey, 64)
                    End If

                    ' Closed only after a successful shape check; the failure branches above reach
                    ' the dialog with the key still open.
                    rsKey.Close()

                    '시리얼 번호가 있을 경우에만 버전 유효성 검사 한다.
                    If stLicense <> LicenseState.NullSerial Then
                        ' A missing or non-numeric stored version counts as a mismatch, which also
                        ' stops the success return below.
                        If strProductVersion = "" Or Not IsNumeric(strProductVersion) Then
                            stLicense = LicenseState.VersionMisMatched
                            bCheckCode = False
                        ElseIf CDbl(strProductVersion) <> Version Then
                            stLicense = LicenseState.VersionMisMatched
                            bCheckCode = False
                        End If
                    End If
                End If

                ' Only a serial that passed every check and decoded to LicenseOK returns here
                ' without showing the dialog.
                If bCheckCode Then
                    sProductVer = mvarVersion
                    sRequestCode = mvarRequestCode
                    '제품코드
                    sProductCode = mvarProductCode

                    '정상일경우 종료
                    If stLicense = LicenseState.LicenseOK Then
                        '정상버전
                        Return stLicense
                    End If
                End If

            End If

            TargetForm = New LicenseDialog
            TargetForm.ShowDialog()

            '등록하기 버튼 클릭 수정 : 2014.03.10
            If Not bUserExit Or bRegBtnClicked = True Then

                ' The flag is cleared before the new check so that a second dialog starts from a
                ' clean state.
                bRegBtnClicked = False

                ' The return value of this call is not used; because it writes the shared
                ' stLicense, the Return below hands back the newest state.
                GetLicenseState(ProductName, Version, ProductKey, m_process_32, filemanagerType)
            End If

            ' If the user left the dialog without registering, this is the failing state that made
            ' the dialog appear.
            Return stLicense

        End If

    End Function

    'CHECKSHEET = 만기일 확인부분 수정
    Public Function GetLicenseStates(ByVal ProductName As String, ByVal Version As Integer, ByVal ProductKey As String, ByVal m_process_32 As Boolean) As LicenseState
        ' Same flow as GetLicenseState without the serial shape rules or the product-type output:
        ' any stored serial goes straight to the decoder chosen by the process flag, then to the
        ' version check.
        Dim TargetForm As LicenseDialog

        Dim rsKey As RegistryKey
        Dim strProductVersion As String

        If Trim(ProductName) = "" Or Version = 0 Then
            Err.Raise(-2147221503, "License Manager", "라이센스 확인을 위한 기본정보가 누락되었습니다.")
            Exit Function
        Else

            mvarProductName = ProductName
            '제품이름
            sProductName = ProductName

            mvarVersion = Version

            '현재 유저아래 YCDIS라는 서브키가 없으면 생성
            rsKey = Registry.CurrentUser.CreateSubKey("SYVODEX\LicenseManager\" & ProductName, RegistryKeyPermissionCheck.ReadWriteSubTree)
            mvarProductCode = rsKey.GetValue("Serial")
            strProductVersion = rsKey.GetValue("Version")

            sProductVer = mvarVersion

            '제품코드가 없으면 바로 Dialog띄운다.
            If mvarProductCode Is Nothing Or mvarProductCode = "" Then
                sProductVer = mvarVersion
                sRequestCode = mvarRequestCode
                '제품코드
                sProductCode = mvarProductCode
                stLicense = LicenseState.FailedLicense
            Else
                '제품코드가 있는 경우
                Dim arrCode() As String = mvarProductCode.Split("-")
                Dim bCheckCode As Boolean = True

                ' The part count in arrCode is never checked here, so a five-part serial reaches
                ' the decoder with all its parts.
                If m_process_32 = True Then
                    stLicense = GetCodeState(mvarProductCode, ProductKey)
                Else
                    stLicense = GetCodeState(mvarProductCode, ProductKey, 64)
                End If

                rsKey.Close()

                '시리얼 번호가 있을 경우에만 버전 유효성 검사 한다.
                If stLicense <> LicenseState.NullSerial Then
                    ' The version check runs even when the decoder already returned a failure, and
                    ' a mismatch replaces that failure with VersionMisMatched.
                    If strProductVersion = "" Or Not IsNumeric(strProductVersion) Then
                        stLicense = LicenseState.VersionMisMatched
                        bCheckCode = False
                    ElseIf CDbl(strProductVersion) <> Version Then
                        stLicense = LicenseState.VersionMisMatched
                        bCheckCode = False
                    End If
                End If

                If bCheckCode Then
                    sProductVer = mvarVersion
                    sRequestCode = mvarRequestCode
                    '제품코드
                    sProductCode = mvarProductCode

                    '정상일경우 종료
                    If stLicense = LicenseState.LicenseOK Then
                        '정상버전
                        Return stLicense
                    End If
                End If

            End If

            TargetForm = New LicenseDialog
            TargetForm.ShowDialog()

            '등록하기 버튼 클릭 수정 : 2014.03.10
            If Not bUserExit Or bRegBtnClicked = True Then

                bRegBtnClicked = False

                ' As in GetLicenseState, a new check runs after registration and updates the
                ' shared stLicense that is returned below.
                GetLicenseStates(ProductName, Version, ProductKey, m_process_32)
            End If

            Return stLicense

        End If

    End Function

    '제품코드 입력 처리
    Private Function GetCodeState(ByVal LicenseCode As String, ByVal ProductKey As String) As LicenseState
        ' Byte-based decoder: it matches the decoded serial against this machine's request code,
        ' then reads the expiry from the last four bytes and compares it with today's date after a
        ' check on the last recorded access time.
        Dim i As Long, j As Long
        Dim ReqCode As String
        Dim ProductReqCode As String = "", Namecode As String = ""
        Dim strTemp As String
        Dim CodeArray(15), DecKey(15) As Byte
        Dim ResultExpired As Date

        strTemp = ""

        ' The shared request code is refreshed from this instance before any early exit, so the
        ' dialog sees it even when the serial is empty.
        sRequestCode = RequestCode

        ProductReqCode = Replace(LicenseCode, "-", "")
        ProductKey = Replace(ProductKey, "-", "")
        ' Tested on the original text, so a serial made only of spaces also counts as NullSerial.
        If Trim(LicenseCode) = "" Then
            GetCodeState = LicenseState.NullSerial
            Exit Function
        Else
            For i = 0 To 15
                CodeArray(i) = Val("&H" & Mid(ProductReqCode, (i + 1) * 2 - 1, 2))
                ' Values from Val fit the Byte arrays: two hex characters give 0 to 255 and one
                ' gives 0 to 15.
                DecKey(i) = Val("&H" & Mid(ProductKey, i + 1, 1))
            Next i

            ' Namecode is built from CodeArray after this call, which receives the first element
            ' of each array.
            Call SetSeedDecrypt(CodeArray(0), DecKey(0))


            For i = 0 To 7
                j = i * 2
                ' Hex does not pad, so a byte below 16 adds one character instead of two; for
                ' example bytes 1 and 171 give "1AB".
                Namecode = Namecode & Hex(CodeArray(j)) & Hex(CodeArray(j + 1))
            Next i
            ReqCode = ""

            ' The first 4 characters of the request code are reused and the remaining 12 must
            ' match the start of Namecode, so a match needs a request code exactly 16 characters
            ' long.
            ReqCode = RequestCode.Substring(0, 4) & Left(Namecode, 12)   '요청코드의 앞자리와 제품코드 복호화 값을 비교

            If ReqCode <> RequestCode Then GetCodeState = LicenseState.FailedLicense : Exit Function

            ' When bytes 8 to 11 equal bytes 12 to 15 the license has no expiry and the date
            ' checks are skipped.
            If CodeArray(8) = CodeArray(12) And CodeArray(9) = CodeArray(13) And CodeArray(10) = CodeArray(14) And CodeArray(11) = CodeArray(15) Then
                'Unlimited
                LicenseGlobal.sExpiredDate = "제한 없음"
                GetCodeState = LicenseState.LicenseOK : Exit Function

            Else

                ' Each byte is written as at least two decimal digits, for example bytes 4, 1, 2,
                ' 3 give "04010203".
                For i = 12 To 15
                    strTemp = strTemp & Format(CodeArray(i), "00")
                Next i

                ' Four parts of at least two digits give at least eight characters, so this branch
                ' always runs and keeps six digits; "04010203" becomes "040102", read as day
                ' 40102.
                If strTemp.Length > 4 Then
                    strTemp = Left(strTemp, 6)
                End If

            End If

            ' The six-digit text is converted implicitly to a Double day count in the OLE
            ' Automation scale.
            ResultExpired = Date.FromOADate(strTemp)
            LicenseGlobal.sExpiredDate = ResultExpired


            '2점시간 체크 : 2014.03.20
            '------------------------------------------------------------------------------------

            Dim lastAccessDateTime As String = ""

            ' Fails the license if the stored last-access time is later than now, if it is missing
            ' or if it cannot be read, so moving the system clock back ends the check here.
            If Not getExpiredLicenseDateCheck(lastAccessDateTime) Then
                MessageBox.Show("최근 접속날짜보다 이전으로 돌아갈수 없습니다." & vbNewLine & "날짜를 조정 후 재실행 하시기 바랍니다." _
                                & vbNewLine & vbNewLine & "최근 접속날짜 : " & lastAccessDateTime, "만료일자 오류", MessageBoxButtons.OK, MessageBoxIcon.Error)
                GetCodeState = LicenseState.FailedLicense : Exit Function            '만료됨
            End If

            '------------------------------------------------------------------------------------

            '만료일 체크

            Dim dtNow As Date = Now
            ' Re-parsing the short date text removes the time of day, so both sides compare as
            ' whole days.
            Dim dtCurDate As Date = Date.Parse(dtNow.ToShortDateString)

            ' Using <= keeps the license valid for the whole of its expiry day.
            If dtCurDate.ToOADate <= Date.Parse(ResultExpired.ToShortDateString).ToOADate Then      'Expired Date
                GetCodeState = LicenseState.LicenseOK : Exit Function       '정상적으로 진행
            Else
                ' The expiry is kept in the instance only when the license has expired.
                mvarExpiredDate = ResultExpired
                GetCodeState = LicenseState.ExpiredLicense : Exit Function            '만료됨
            End If

        End If
    End Function

    ''' <summary>
    ''' SEED-based decoder used when the process flag is False; the extra integer only selects this
    ''' overload. It decrypts the serial with the key digits, checks the first 12 decrypted
    ''' characters against the known request codes, then applies the same unlimited, clock and
    ''' expiry rules as the byte-based version.
    ''' </summary>
    Private Function GetCodeState(ByVal LicenseCode As String, ByVal ProductKey As String, ByVal kk As Integer) As LicenseState
        Dim i As Integer
        Dim ProductReqCode As String = "", strTemp As String = ""
        Dim CodeArray(15), DecKey(15) As String

        Dim tempDecNum As String = ""
        Dim LicenseSeed As SEED = New SELNETOR_SEED.SEED
        Dim tempProductCode As String = ""

        sRequestCode = RequestCode

        ProductReqCode = Replace(LicenseCode, "-", "")
        ProductKey = Replace(ProductKey, "-", "")
        If Trim(LicenseCode) = "" Then
            GetCodeState = LicenseState.NullSerial
            Exit Function
        Else
            ' As a String array, DecKey holds each key digit as decimal text, for example "A"
            ' becomes "10"; CodeArray is filled but not used later in this overload.
            For i = 0 To 15
                CodeArray(i) = Val("&H" & Mid(ProductReqCode, (i + 1) * 2 - 1, 2))
                DecKey(i) = Val("&H" & Mid(ProductKey, i + 1, 1))
            Next i

            '24byte서로다른제품코드auth 
            If ProductReqCode.Length = 40 Then
                ' Forty characters lose their middle eight to leave 32, and 32 are used as they
                ' are; any other length leaves tempProductCode empty before decryption.
                tempProductCode = ProductReqCode.Substring(0, 16) & ProductReqCode.Substring(24, 16)
            ElseIf ProductReqCode.Length = 32 Then
                tempProductCode = ProductReqCode
            End If


            'tempDecNum에 CODEARRAY DECODEARRAY 값 셋팅하여 값 셋팅
            'seed nEncData = 00000100 --> 0000
            '연, 월 : 0000 , 0100 --> 0004

            tempDecNum = LicenseSeed.Decryption(tempProductCode, DecKey)
            ' Decrypted characters 0 to 11 are compared with characters 4 to 15 of each known
            ' request code; characters 14 to 17 hold the expiry.
            strTemp = tempDecNum.Substring(0, 12) 'reqCode

            '입력한 인증코드와 시스템코드 비교 
            If Not eternetTest(strTemp) Then
                GetCodeState = LicenseState.FailedLicense
                Exit Function
            End If

            '만료날짜 
            If tempDecNum.Substring(14, 4) = "9674" Then
                'Unlimited
                LicenseGlobal.sExpiredDate = "제한 없음"
                GetCodeState = LicenseState.LicenseOK : Exit Function
            Else
                ' Same "04" prefix as in GetLicenseData: four decrypted digits become a day count
                ' from 40000 to 49999.
                strTemp = "04" & tempDecNum.Substring(14, 4)
            End If

            ' The shared expiry is stored before the clock check so the error message below can
            ' show it.
            Dim tempDatetime As Date = Date.FromOADate(strTemp)
            LicenseGlobal.sExpiredDate = tempDatetime

            '2점시간 체크 : 2014.03.20
            '------------------------------------------------------------------------------------

            Dim lastAccessDateTime As String = ""
            If Not getExpiredLicenseDateCheck(lastAccessDateTime) Then
                MessageBox.Show("최근 접속날짜보다 이전으로 돌아갈수 없습니다." & vbNewLine & "날짜를 조정 후 재실행 하시기 바랍니다." _
                                & vbNewLine & vbNewLine & "최근 접속날짜 : " & lastAccessDateTime _
                                & vbNewLine & "만료 날짜     : " & LicenseGlobal.sExpiredDate _
                                    , "만료일자 오류", MessageBoxButtons.OK, MessageBoxIcon.Error)
                GetCodeState = LicenseState.FailedLicense : Exit Function            '만료됨
            End If

            '------------------------------------------------------------------------------------

            '만료일 체크

            Dim dtNow As Date = Now
            Dim dtCurDate As Date = Date.Parse(dtNow.ToShortDateString)

            ' Whole-day comparison as in the other overload: today up to and including the expiry
            ' day is valid.
            If dtCurDate.ToOADate <= Date.Parse(tempDatetime.ToShortDateString).ToOADate Then      'Expired Date
                GetCodeState = LicenseState.LicenseOK : Exit Function       '정상적으로 진행
            Else
                mvarExpiredDate = tempDatetime
                GetCodeState = LicenseState.ExpiredLicense : Exit Function            '만료됨
            End If

        End If
    End Function

    '입력된 reqeustCode값과 변환된 값입력된 문자열 비교 
    Private Function eternetTest(ByRef reqeustCode As String) As Boolean
        ' Returns True if any loaded request code has the given 12 characters at positions 4 to
        ' 15; an entry shorter than 16 characters would make Substring throw.
        Dim isTest As Boolean = False
        For i As Integer = 0 To mVarCodeArray.Count - 1
            Dim code As String = CType(mVarCodeArray(i), String)
            If reqeustCode = code.Substring(4, 12) Then
                isTest = True
                Exit For
            End If
        Next
        Return isTest
    End Function


    '최근 날짜 체크
    Private Function getExpiredLicenseDateCheck(ByRef lastDate As String) As Boolean
        ' Returns False when the stored last-access time is later than now, and True when it is
        ' not later or decrypts to empty. A missing or empty value and any exception also give
        ' False. The decrypted time is returned through lastDate.
        Dim rsKey As RegistryKey
        rsKey = Registry.CurrentUser.CreateSubKey("SYVODEX\LicenseManager\" & ProductName, RegistryKeyPermissionCheck.ReadWriteSubTree)
        Dim accessTime As Date = Date.Now

        Dim strBuffer As String = ""

        Try
            ' The value name is read from the per-product key opened above; a missing value gives
            ' Nothing, which compares equal to "".
            strBuffer = rsKey.GetValue("ExecuteOnMismatch")

            If strBuffer <> "" Then
                Dim retv() As String
                Dim pStr As New SELNETOR.LED.EncryptDecrypt.InitEncDec()
                Dim strDateTime As String = ""
                Dim dareString As String = ""
                Dim fProductName As String = ""

                ' The stored text must have at least two comma-separated parts; with fewer,
                ' retv(1) throws and the Catch returns False.
                retv = strBuffer.Split(",")
                If ProductName.ToLower().IndexOf("checksheet") >= 0 Then
                    fProductName = "checksheet"
                Else
                    ' Product names that contain the fixed substring share one decryption name, so
                    ' all their variants read the same stored time.
                    fProductName = ProductName
                End If

                pStr.DecryptofResult(fProductName, retv(0), retv(1), strDateTime)

                ' Only an empty decrypted time lets the check pass without a comparison.
                If strDateTime = "" Then
                    Return True
                End If

                ' The decrypted text is converted implicitly to a Date, so it must be in a format
                ' the current culture can parse.
                If Date.Compare(strDateTime, accessTime) > 0 Then
                    lastDate = strDateTime
                    Return False
                Else
                    lastDate = strDateTime
                    Return True
                End If


            Else
                ' No stored value counts as a failure, so the first run fails this check until
                ' something writes the value.
                lastDate = ""
                Return False
            End If

        Catch ex As Exception
            ' Any failure to read, split, decrypt or parse is treated as a failed check.
            Return False
        End Try

    End Function

#End Region

#Region " LicenseInfo Class : Object Variables. "

    ''' <summary>
    ''' Instance state: version, product name and product code are set by GetLicenseState or
    ''' GetLicenseStates and read by the decoders; the request code is set once by the constructor.
    ''' </summary>
    Private mvarVersion As Integer
    Private mvarProductName As String
    Private mvarProductCode As String
    Private mvarExpiredDate As Date
    Private mvarRequestCode As String
    ''' <summary>
    ''' Every known request code for this machine; eternetTest searches it and the constructor takes
    ''' entry 0 as the main request code.
    ''' </summary>
    Public mVarCodeArray As ArrayList


#End Region

#Region " LicenseInfo Class : Initialize Class. "

    Public Sub New()
        '자동 초기화
        '요청코드 얻어야됨

        mVarCodeArray = SELNETOR.Windows.Diagnostics.GetRequestMixableKey2()
        ' An empty list makes this index throw when the object is created.
        mvarRequestCode = mVarCodeArray(0)

    End Sub


#End Region

#Region " LicenseInfo Class : Properties. "


    '만기일,요청코드,시리얼번호 가져오기 2개 비교
    Public Sub GetLicenseData(ByVal ProductName As String, ByVal Version As Integer, ByVal ProductKey As String, ByRef ExpiredDate As String, ByRef RequestCode As String, ByRef ProductCode As String, ByRef SEF_Type As FileMangerProduct)

        '16byte codearray,deckey
        Dim CodeArray(15), DecKey(15) As String, i As Integer
        '초기화
        Dim ProductReqCode As String = "", strTemp As String = ""

        ' Works like the first Sub overload and also returns the file-manager product type through
        ' SEF_Type, which is set only when the serial has 40 characters once its dashes are
        ' removed.
        Dim rsKey As RegistryKey

        Dim SeedDecrypt As New SEED
        Dim tempDecNum As String = ""

        ProductKey = Replace(ProductKey, "-", "")

        '현재 유저아래 YCDIS라는 서브키가 없으면 생성
        rsKey = Registry.CurrentUser.CreateSubKey("SYVODEX\LicenseManager\" & ProductName, RegistryKeyPermissionCheck.ReadWriteSubTree)

        m_ProductCode = rsKey.GetValue("Serial")
        m_RequestCode = mvarRequestCode

        If m_ProductCode = "" Then
            Exit Sub
        End If
        ProductCode = m_ProductCode
        RequestCode = m_RequestCode

        '제품코드를 숫자로 변환
        ProductReqCode = Replace(m_ProductCode, "-", "")

        rsKey.Close()
        rsKey = Nothing

        For i = 0 To 15
            CodeArray(i) = Val("&H" & Mid(ProductReqCode, (i + 1) * 2 - 1, 2))
            DecKey(i) = Val("&H" & Mid(ProductKey, i + 1, 1))
        Next

        '24byte서로다른제품코드auth 
        If ProductReqCode.Length = 40 Then
            ' The product type is only looked at for 40-character serials; 32-character serials
            ' leave SEF_Type as the caller passed it.
            ProductCode = ProductReqCode.Substring(0, 16) & ProductReqCode.Substring(24, 16)

            'SeF 제품 확인 (rev 3591 : 2014.08.07
            Dim arry As String() = m_ProductCode.Split("-")
            ' Five dash-separated parts mark a serial that carries a product type in its third
            ' part.
            Dim lprductCode As String = ""

            '엔터프라이즈 버전 시리얼키 "-" 3개로 확인 
            If ProductName.ToLower() = "sefilemanager" And arry.Length = 5 Then
                ' Unlike GetLicenseState, the third part stays in the serial that is decrypted
                ' below; only the type is read from it.
                lprductCode = GetProductType(arry(2))

                Select Case lprductCode.ToLower
                    Case "hhi"
                        SEF_Type = FileMangerProduct.HHI

                    Case "hmc"
                        SEF_Type = FileMangerProduct.HMC

                    Case "pro"
                        SEF_Type = FileMangerProduct.PRO

                    Case "top"
                        SEF_Type = FileMangerProduct.TOP
                    Case Else
                        SEF_Type = FileMangerProduct.STD
                End Select

            ElseIf ProductName.ToLower() = "sefilemanager" And arry.Length = 4 Then
                ' Four-part serials carry no type part and are reported as STD for any product
                ' name.
                SEF_Type = FileMangerProduct.STD
            ElseIf ProductName.ToLower() <> "sefilemanager" And arry.Length = 4 Then
                SEF_Type = FileMangerProduct.STD

            End If

        ElseIf ProductReqCode.Length = 32 Then
            ProductCode = ProductReqCode
        End If

        'tempDecNum에 CODEARRAY DECODEARRAY 값 셋팅하여 값 셋팅
        'seed nEncData = 00000100 --> 0000
        '연, 월 : 0000 , 0100 --> 0004

        tempDecNum = SeedDecrypt.Decryption(ProductCode, DecKey)
        If tempDecNum.Substring(14, 4) = "9674" Then
            'Unlimited
            m_ExpiredDate = "Unlimited"
            ExpiredDate = m_ExpiredDate
            Exit Sub
        Else
            strTemp = "04" & tempDecNum.Substring(14, 4)
        End If

        '값이 바른지 에러 확인.
        On Error Resume Next
        m_ExpiredDate = Date.FromOADate(strTemp)
        If m_ExpiredDate = "" Then
            m_ExpiredDate = "unKnown"
        End If
        ExpiredDate = m_ExpiredDate
        On Error GoTo 0

    End Sub

    '만기일,요청코드,시리얼번호,제품종류 가져오기
    Public Function GetLicenseData(ByVal ProductName As String, ByVal Version As Integer, ByVal ProductKey As String) As LicenseData

        '16byte codearray,deckey
        Dim CodeArray(15), DecKey(15) As Byte
        ' Returns a LicenseData built from the stored serial: request code, serial, product type
        ' and an expiry text read from the last four decoded bytes. It does not check the request
        ' code, the version or the current date.
        Dim i As Integer
        Dim strType As String
        Dim rsKey As RegistryKey
        Dim rtnData As LicenseData
        Dim strTemp As String = ""
        Dim ProductReqCode As String = ""

        ProductKey = Replace(ProductKey, "-", "")

        '현재 유저아래 YCDIS라는 서브키가 없으면 생성
        rsKey = Registry.CurrentUser.CreateSubKey("SYVODEX\LicenseManager\" & ProductName, RegistryKeyPermissionCheck.ReadWriteSubTree)

        ' A missing value stays Nothing, which the next test catches; an empty stored value is not
        ' caught there and goes on to decoding.
        rtnData.ProductCode = rsKey.GetValue("Serial")
        rtnData.RequestCode = mvarRequestCode

        If rtnData.ProductCode Is Nothing Then
            Return rtnData
        End If

        ' Splitting on "-" decides both the product type and whether decoding goes on.
        Dim arrCode() As String = rtnData.ProductCode.Split("-")

        If ProductName.ToLower() = "sefilemanager" And arrCode.Length = 5 Then
            ' The rebuilt four-part serial without the type part is what gets decoded and returned
            ' as ProductCode.
            Dim sNewKey As String = arrCode(0) & "-" & arrCode(1) & "-" & arrCode(3) & "-" & arrCode(4)
            strType = GetProductType(arrCode(2))

            Select Case strType.ToLower
                Case "hhi"
                    rtnData.FileManagerType = FileMangerProduct.HHI

                Case "hmc"
                    rtnData.FileManagerType = FileMangerProduct.HMC

                Case "pro"
                    rtnData.FileManagerType = FileMangerProduct.PRO

                Case "top"
                    rtnData.FileManagerType = FileMangerProduct.TOP

                Case Else
                    rtnData.FileManagerType = FileMangerProduct.STD
            End Select

            rtnData.ProductCode = sNewKey

        ElseIf ProductName.ToLower() = "sefilemanager" And arrCode.Length = 4 Then
            ' A four-part serial for the file-manager product returns with only the codes set:
            ' FileManagerType stays STD and ExpiredDate stays Nothing.
            Return rtnData
        ElseIf ProductName.ToLower() <> "sefilemanager" And arrCode.Length = 4 Then
            ' For a five-part serial of another product, or any other part count, FileManagerType
            ' is left at its default STD.
            rtnData.FileManagerType = FileMangerProduct.STD
        End If

        '제품코드를 숫자로 변환
        ProductReqCode = Replace(rtnData.ProductCode, "-", "")

        rsKey.Close()
        rsKey = Nothing

        For i = 0 To 15
            CodeArray(i) = Val("&H" & Mid(ProductReqCode, (i + 1) * 2 - 1, 2))
            DecKey(i) = Val("&H" & Mid(ProductKey, i + 1, 1))
        Next

        ' The expiry bytes below are read from CodeArray after this call, as in the byte-based
        ' GetCodeState.
        Call SetSeedDecrypt(CodeArray(0), DecKey(0))

        ' Equal halves at bytes 8 to 11 and 12 to 15 mean no expiry, the same rule GetCodeState
        ' uses.
        If CodeArray(8) = CodeArray(12) And CodeArray(9) = CodeArray(13) And CodeArray(10) = CodeArray(14) And CodeArray(11) = CodeArray(15) Then
            'Unlimited
            rtnData.ExpiredDate = "Unlimited"
        Else
            ' Same digit building as GetCodeState: bytes 4, 1, 2, 3 give "04010203", cut to
            ' "040102".
            For i = 12 To 15
                strTemp = strTemp & Format(CodeArray(i), "00")
            Next

            If strTemp.Length > 4 Then
                strTemp = Left(strTemp, 6)
            End If

            '값이 바른지 에러 확인.
            On Error Resume Next
            ' The Date is stored as text; a conversion error is swallowed and an empty result
            ' becomes "unKnown".
            rtnData.ExpiredDate = Date.FromOADate(strTemp)
            If rtnData.ExpiredDate = "" Then
                rtnData.ExpiredDate = "unKnown"
            End If
            On Error GoTo 0
        End If

        ' The key is closed before decoding on this path; the two early returns above leave it
        ' open.
        Return rtnData

    End Function


#End Region

End Class

#End Region
