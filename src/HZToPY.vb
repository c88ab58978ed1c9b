Imports System.Text

''' <summary>
''' Chinese characters to pinyin. GB2312 stores its 3755 level-1 characters in pinyin order, so a
''' character's syllable is the last one whose first code (PYCode, from Unihan's kMandarin) is not
''' above the character's code. Other characters come back as they are.
''' </summary>
Module HZToPY
    ''' <summary>
    ''' Syllable names, split on single spaces. Entry i names the syllable whose first code is
    ''' PYCode(i), so the two arrays must keep the same length and the same order.
    ''' </summary>
    Private ReadOnly PYName() As String = Split( _
        "a ai an ang ao ba bai ban bang bao bei ben beng bi bian biao bie bin bing bo bu ca cai can cang cao " & _
        "ce ceng cha chai chan chang chao che chen cheng chi chong chou chu chuai chuan chuang chui chun chuo " & _
        "ci cong cou cu cuan cui cun cuo da dai dan dang dao de deng di dian diao die ding diu dong dou du " & _
        "duan dui dun duo e en er fa fan fang fei fen feng fou fu ga gai gan gang gao ge gei gen geng gong " & _
        "gou gu gua guai guan guang gui gun guo ha hai han hang hao he hei hen heng hong hou hu hua huai huan " & _
        "huang hui hun huo ji jia jian jiang jiao jie jin jing jiong jiu ju juan jue jun ka kai kan kang kao " & _
        "ke ken keng kong kou ku kua kuai kuan kuang kui kun kuo la lai lan lang lao le lei leng li lia lian " & _
        "liang liao lie lin ling liu long lou lu luan lue lun luo ma mai man mang mao me mei men meng mi mian " & _
        "miao mie min ming miu mo mou mu na nai nan nang nao ne nei nen neng ni nian niang niao nie nin ning " & _
        "niu nong nu nuan nue nuo o ou pa pai pan pang pao pei pen peng pi pian piao pie pin ping po pou pu " & _
        "qi qia qian qiang qiao qie qin qing qiong qiu qu quan que qun ran rang rao re ren reng ri rong rou " & _
        "ru ruan rui run ruo sa sai san sang sao se sen seng sha shai shan shang shao she shen sheng shi shou " & _
        "shu shua shuai shuan shuang shui shun shuo si song sou su suan sui sun suo ta tai tan tang tao te " & _
        "teng ti tian tiao tie ting tong tou tu tuan tui tun tuo wa wai wan wang wei wen weng wo wu xi xia " & _
        "xian xiang xiao xie xin xing xiong xiu xu xuan xue xun ya yan yang yao ye yi yin ying yo yong you yu " & _
        "yuan yue yun za zai zan zang zao ze zei zen zeng zha zhai zhan zhang zhao zhe zhen zheng zhi zhong " & _
        "zhou zhu zhua zhuai zhuan zhuang zhui zhun zhuo zi zong zou zu zuan zui zun zuo", " ")
    ''' <summary>
    ''' The first codes are in the signed form that HZConvert computes, sorted ascending.
    ''' HZConvert's downward search depends on that ascending order and stops at the right syllable
    ''' only because of it.
    ''' </summary>
    Private ReadOnly PYCode() As Integer = { _
        -20319, -20317, -20304, -20295, -20292, -20283, -20265, -20257, -20242, -20230, -20051, -20036, _
        -20032, -20026, -20002, -19990, -19986, -19982, -19976, -19805, -19784, -19775, -19774, -19763, _
        -19756, -19751, -19746, -19741, -19739, -19728, -19725, -19715, -19540, -19531, -19525, -19515, _
        -19500, -19484, -19479, -19467, -19289, -19288, -19281, -19275, -19270, -19263, -19261, -19249, _
        -19243, -19242, -19238, -19235, -19227, -19224, -19218, -19212, -19038, -19023, -19018, -19006, _
        -19003, -18996, -18977, -18961, -18952, -18783, -18774, -18773, -18763, -18755, -18741, -18735, _
        -18731, -18722, -18710, -18697, -18696, -18526, -18518, -18501, -18490, -18478, -18463, -18447, _
        -18446, -18239, -18237, -18231, -18220, -18211, -18201, -18184, -18183, -18181, -18012, -17997, _
        -17988, -17970, -17964, -17961, -17950, -17947, -17931, -17928, -17922, -17759, -17752, -17733, _
        -17730, -17721, -17703, -17701, -17697, -17692, -17683, -17676, -17496, -17487, -17482, -17468, _
        -17454, -17433, -17427, -17417, -17202, -17185, -16983, -16970, -16942, -16915, -16733, -16708, _
        -16706, -16689, -16664, -16657, -16647, -16474, -16470, -16465, -16459, -16452, -16448, -16433, _
        -16429, -16427, -16423, -16419, -16412, -16407, -16403, -16401, -16393, -16220, -16216, -16212, _
        -16205, -16202, -16187, -16180, -16170, -16169, -16158, -16155, -15959, -15958, -15944, -15933, _
        -15920, -15915, -15903, -15889, -15878, -15707, -15701, -15667, -15661, -15659, -15652, -15640, _
        -15631, -15625, -15454, -15448, -15436, -15435, -15419, -15416, -15408, -15394, -15385, -15377, _
        -15375, -15369, -15363, -15362, -15183, -15180, -15165, -15158, -15153, -15150, -15149, -15144, _
        -15143, -15141, -15140, -15139, -15128, -15121, -15119, -15117, -15110, -15109, -14941, -14937, _
        -14933, -14929, -14928, -14926, -14922, -14921, -14914, -14908, -14902, -14894, -14889, -14882, _
        -14873, -14871, -14857, -14678, -14674, -14670, -14668, -14663, -14654, -14646, -14645, -14630, _
        -14594, -14429, -14407, -14399, -14384, -14379, -14368, -14355, -14353, -14345, -14170, -14159, _
        -14151, -14149, -14145, -14140, -14137, -14135, -14125, -14123, -14122, -14112, -14109, -14099, _
        -14097, -14094, -14092, -14090, -14087, -14083, -13917, -13914, -13910, -13907, -13906, -13905, _
        -13896, -13894, -13878, -13870, -13859, -13847, -13831, -13658, -13611, -13601, -13406, -13404, _
        -13400, -13398, -13394, -13391, -13387, -13383, -13367, -13359, -13355, -13343, -13340, -13329, _
        -13326, -13318, -13147, -13138, -13120, -13107, -13096, -13095, -13091, -13076, -13068, -13063, _
        -13060, -12888, -12875, -12871, -12860, -12858, -12852, -12849, -12838, -12831, -12829, -12812, _
        -12802, -12607, -12597, -12594, -12585, -12556, -12359, -12346, -12320, -12300, -12120, -12099, _
        -12089, -12074, -12067, -12058, -12039, -11867, -11861, -11847, -11831, -11798, -11781, -11604, _
        -11589, -11536, -11358, -11340, -11339, -11324, -11304, -11097, -11077, -11067, -11055, -11052, _
        -11045, -11041, -11038, -11024, -11020, -11019, -11018, -11014, -10838, -10832, -10815, -10800, _
        -10790, -10780, -10764, -10587, -10544, -10533, -10519, -10331, -10329, -10328, -10322, -10314, _
        -10309, -10307, -10296, -10281, -10274, -10270, -10262, -10260, -10256, -10254}

    ''' <summary>
    ''' Each character of s is converted on its own. Syllables therefore follow one another with no
    ''' spaces, and every character that is not converted keeps its place between them.
    ''' </summary>
    Public Function HZConvert(ByVal s As String) As String
        On Error Resume Next
        Dim gb As Encoding = Encoding.GetEncoding("gb2312")
        Dim sb As New StringBuilder
        Dim ch As String
        ' For Each walks UTF-16 code units and encodes each one separately, so the GB2312 bytes
        ' are judged one character at a time.
        For Each c As Char In s
            ch = c
            ' An ASCII character encodes to one byte. Only a two-byte result is looked up; any
            ' other length falls through and the character is appended unchanged.
            Dim b() As Byte = gb.GetBytes(ch)
            If b.Length = 2 Then
                ' The two bytes are read as an unsigned 16-bit number and then shifted below zero
                ' to match PYCode. For example, bytes 176 and 161 give 176*256+161-65536 = -20319,
                ' which is PYCode(0).
                Dim code As Integer = CInt(b(0)) * 256 + b(1) - 65536
                ' Codes below the first entry or above -10247 are not looked up, and the character
                ' is kept as it is.
                If code >= PYCode(0) And code <= -10247 Then
                    ' The search starts at the last entry and walks down to the last first code
                    ' not above code. It cannot pass index 0, because code is at least PYCode(0).
                    ' For code -20318, PYCode(1) = -20317 is above it and PYCode(0) = -20319 is
                    ' not, so i ends at 0 and the syllable is "a".
                    Dim i As Integer = UBound(PYCode)
                    Do While PYCode(i) > code
                        i -= 1
                    Loop
                    ' The character is replaced by exactly one syllable, in lower case and without
                    ' a tone mark.
                    ch = PYName(i)
                End If
            End If
            ' Converted and unconverted characters are appended in their original order.
            sb.Append(ch)
        Next
        Return sb.ToString
    End Function
End Module
