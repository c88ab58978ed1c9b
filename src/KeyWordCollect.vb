''' <summary>
''' Collects keywords from several search services and lists them one per line in TextBox1, where
''' Button1 can copy them. The engine radio buttons pick the source. RadioButton12, RadioButton13
''' and CheckBox1 pick one of three modes: long-tail expansion through GetLongKeyWord, a two-level
''' related-word crawl, or a hot list read from a preset page chosen in ComboBox5. The preset pages
''' live in the shared PublicData.HotKeyWordHref array, which Baidu_Erase and Sogou_Erase rebuild
''' together with ComboBox5's items, so a combo index is also an array index. Button3 reads all of
''' this control state when pressed, so the change handlers must leave the radios, the combo and the
''' array in agreement beforehand.
''' </summary>
Public Class KeyWordCollect
    ''' <summary>
    ''' Closing raises FormClosed, where the form is disposed.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Disposing here releases the form as soon as it closes, so a later use must create a new
    ''' instance rather than reshow this one.
    ''' </summary>
    Private Sub KeyWordCollect_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Me.Dispose()
    End Sub
    ''' <summary>
    ''' Rebuilds the hot-list choices for the engine behind RadioButton7. Each label goes into
    ''' ComboBox5 just before its address is stored in HotKeyWordHref at the same index. Button3
    ''' relies on this pairing when it reads HotKeyWordHref(ComboBox5.SelectedIndex). Any entry
    ''' added, removed or reordered must therefore change both sides together, or a label will fetch
    ''' the wrong page.
    ''' </summary>
    Private Sub Baidu_Erase()
        ' With errors ignored, a failing step is skipped and the rest of the list is still built.
        ' A half-built list gives no error message.
        On Error Resume Next
        ' The array is shared through PublicData, so replacing it here also discards the list that
        ' Sogou_Erase built earlier. The new array has slots 0 to 200, and only 0 to 48 are filled
        ' below. The remaining slots stay Nothing.
        PublicData.HotKeyWordHref = Nothing
        PublicData.HotKeyWordHref = New String(200) {}
        ' Clearing the combo before refilling keeps its item count equal to the filled part of the
        ' array, counting from index 0.
        ComboBox5.Items.Clear()
        ComboBox5.Items.Add("百度指数")
        PublicData.HotKeyWordHref(0) = "http://index.baidu.com/main/word.php"
        ComboBox5.Items.Add("各互联网热词")
        PublicData.HotKeyWordHref(1) = "http://top.baidu.com/b_buzz.php?kid=1"
        ComboBox5.Items.Add("郑州生活")
        PublicData.HotKeyWordHref(2) = "http://top.baidu.com/b_area.php?param=code:NU&class=lifestyle"
        ComboBox5.Items.Add("新乡生活")
        PublicData.HotKeyWordHref(3) = "http://top.baidu.com/b_area.php?param=code:FG&class=lifestyle"
        ComboBox5.Items.Add("中华娱乐汽车")
        PublicData.HotKeyWordHref(4) = "http://top.baidu.com/buzz_hot.php?b=4"
        ComboBox5.Items.Add("中华体育")
        PublicData.HotKeyWordHref(5) = "http://top.baidu.com/buzz_hot.php?b=11"
        ComboBox5.Items.Add("中华社会")
        PublicData.HotKeyWordHref(6) = "http://top.baidu.com/buzz_hot.php?b=16"
        ComboBox5.Items.Add("中华小说")
        PublicData.HotKeyWordHref(7) = "http://top.baidu.com/buzz_hot.php?b=18"
        ' Labels need not be unique, and several entries below repeat a label or an address.
        ' Selection works only by position, so a repeated label still maps to its own slot.
        ComboBox5.Items.Add("қ度作文-CR")
        PublicData.HotKeyWordHref(8) = "http://top.baidu.com/w_history.php?p=1&page=2"
        ComboBox5.Items.Add("知乎话题")
        PublicData.HotKeyWordHref(9) = "http://www.zhihu.com/topic/"
        ComboBox5.Items.Add("热卖搜索")
        PublicData.HotKeyWordHref(10) = "http://top.taobao.com/level3.php?cat=16&level3=51"
        ComboBox5.Items.Add("划算宝贝")
        PublicData.HotKeyWordHref(11) = "http://ju.taobao.com/"
        ComboBox5.Items.Add("银泰网物美总有六折")
        PublicData.HotKeyWordHref(12) = "http://www.intimes.cn/special/luoyong.html"
        ComboBox5.Items.Add("大家都在淘什么")
        PublicData.HotKeyWordHref(13) = "http://www.taobao.com/market/hot/"
        ComboBox5.Items.Add("热门活动")
        PublicData.HotKeyWordHref(14) = "http://huodong.tmall.com/Bargain.htm"
        ComboBox5.Items.Add("热门先生")
        PublicData.HotKeyWordHref(15) = "http://list.tmall.com/search_product.htm?brand=3948617&sort=s&prop=224621:4493139%3B224621:4493099%3B20002:3926466&s=540&cat=50102672"
        ComboBox5.Items.Add("热门女人")
        PublicData.HotKeyWordHref(16) = "http://list.tmall.com/search_product.htm?brand=2065216&sort=s&prop=224621:4493138%3B224621:4493085%3B20002:3926466&s=660&cat=1000417"
        ComboBox5.Items.Add("热门好店")
        PublicData.HotKeyWordHref(17) = "http://store.taobao.com/list.htm"
        ComboBox5.Items.Add("京东网购热点")
        PublicData.HotKeyWordHref(18) = "http://bang.360buy.com/books/ybt/"
        ComboBox5.Items.Add("热门评论")
        PublicData.HotKeyWordHref(19) = "http://item.jd.com/2460209.html"
        ComboBox5.Items.Add("亚马逊畅销")
        PublicData.HotKeyWordHref(20) = "http://www.amazon.cn/gp/bestsellers/electronics/?ie=UTF8"
        ComboBox5.Items.Add("热门好店")
        PublicData.HotKeyWordHref(21) = "http://store.taobao.com/list.htm"
        ComboBox5.Items.Add("热门偏爱")
        PublicData.HotKeyWordHref(22) = "http://r.bolome.com/topic/ai-tag/"
        ComboBox5.Items.Add("热门囚爱")
        PublicData.HotKeyWordHref(23) = "http://www.cntraveler.com/"
        ComboBox5.Items.Add("蘑菇街搜索")
        PublicData.HotKeyWordHref(24) = "http://www.mogujie.com/find/?mt=0"
        ComboBox5.Items.Add("蘑菇街女人")
        PublicData.HotKeyWordHref(25) = "http://www.mogujie.com/find/?c=female"
        ComboBox5.Items.Add("蘑菇街男人")
        PublicData.HotKeyWordHref(26) = "http://www.mogujie.com/find/?c=male"
        ComboBox5.Items.Add("蘑菇街男人")
        PublicData.HotKeyWordHref(27) = "http://www.mogujie.com/find/?c=male"
        ComboBox5.Items.Add("腾讯互关话题")
        PublicData.HotKeyWordHref(28) = "http://t.qq.com/mblog/v1/topic"
        ComboBox5.Items.Add("迅雷游戏")
        PublicData.HotKeyWordHref(29) = "http://the.xunlei.com/gamelist.html"
        ComboBox5.Items.Add("迅雷音乐")
        PublicData.HotKeyWordHref(30) = "http://top.baidu.com/b_buzz.php?kid=1"
        ComboBox5.Items.Add("迅雷电影")
        PublicData.HotKeyWordHref(31) = "http://the.xunlei.com/top-dispTopView-sortid-2.html"
        ComboBox5.Items.Add("迅雷最热电视剧")
        PublicData.HotKeyWordHref(32) = "http://the.xunlei.com/top-dispTopView-sortid-7.html"
        ComboBox5.Items.Add("迅雷少儿")
        PublicData.HotKeyWordHref(33) = "http://the.xunlei.com/top-dispTopView-sortid-20.html"
        ComboBox5.Items.Add("迅雷苹果应用")
        PublicData.HotKeyWordHref(34) = "http://the.xunlei.com/top-dispTopView-sortid-9002.html"
        ComboBox5.Items.Add("迅雷苹果热门游戏")
        PublicData.HotKeyWordHref(35) = "http://the.xunlei.com/top-dispTopView-sortid-9049.html"
        ComboBox5.Items.Add("迅雷安卓应用")
        PublicData.HotKeyWordHref(36) = "http://the.xunlei.com/top-dispTopView-sortid-9003.html"
        ComboBox5.Items.Add("迅雷最热安卓项目")
        PublicData.HotKeyWordHref(37) = "http://the.xunlei.com/top-dispTopView-sortid-9048.html"
        ComboBox5.Items.Add("迅雷最热安卓游戏")
        PublicData.HotKeyWordHref(38) = "http://the.xunlei.com/top-dispTopView-sortid-9050.html"
        ComboBox5.Items.Add("微博搜索热点话题")
        PublicData.HotKeyWordHref(39) = "http://huati.weibo.com/"
        ComboBox5.Items.Add("新浪微博榜")
        PublicData.HotKeyWordHref(40) = "http://top.weibo.com/"
        ComboBox5.Items.Add("腾讯新闻")
        PublicData.HotKeyWordHref(41) = "http://news.qq.com/zhuanti/renwuqq/rwqq02.htm"
        ComboBox5.Items.Add("百度热点新闻")
        PublicData.HotKeyWordHref(42) = "http://www.kukuplay.com/cms/rdxw/"
        ComboBox5.Items.Add("网际快车test")
        PublicData.HotKeyWordHref(43) = "http://www.njf001.com/download/soft/index.html"
        ComboBox5.Items.Add("新浪数码本月变性")
        PublicData.HotKeyWordHref(44) = "http://tech.sina.com.cn/digi/top/"
        ComboBox5.Items.Add("手机联系人犯贱以后")
        PublicData.HotKeyWordHref(45) = "http://apps.wandoujia.com/lists?orgCode=TanSuoMISJH"
        ComboBox5.Items.Add("360网站导航热点导航")
        PublicData.HotKeyWordHref(46) = "http://www.360kan.com/hao/remen.html"
        ComboBox5.Items.Add("克郎百宝的笔记")
        PublicData.HotKeyWordHref(47) = "http://note.youdao.com/pub/02aaf9ef5a887ecef4b8881abbc7689d/share/my1"
        ComboBox5.Items.Add("唯美男女")
        PublicData.HotKeyWordHref(48) = "http://www.yoho955.com/"
        ' Selecting item 0 makes sure that SelectedIndex is never -1 once the list is built. A
        ' value of -1 would make the array lookup in Button3 fail.
        ComboBox5.SelectedIndex = 0
    End Sub
    ''' <summary>
    ''' Builds the hot-list choices for the engine behind RadioButton8, using the same pairing rule
    ''' as Baidu_Erase: combo item i matches HotKeyWordHref(i). It fills slots 0 to 26, so 27 items.
    ''' The labels alternate between two texts, and each item still has its own slot.
    ''' </summary>
    Private Sub Sogou_Erase()
        On Error Resume Next
        ' This replaces the shared array that Baidu_Erase may have filled. Afterwards only this
        ' engine's entries can be reached through ComboBox5.
        PublicData.HotKeyWordHref = Nothing
        PublicData.HotKeyWordHref = New String(200) {}
        ComboBox5.Items.Clear()
        ComboBox5.Items.Add("qq爱にnba热点目击")
        PublicData.HotKeyWordHref(0) = "http://www.sogou.com/web/ssl?url=http%3A%2F%2Fwww.sogou.com%2Fsogou%3Fquery%3Dnba%26_ast%3D1353898797%26_asf%3Dwww.sogou.com%26w%3D01015002%26eqid%3Db8c820c20002f45f00000003509d0ef0%26s_from%3Dinput%26sourceid%3Dinter&auth=GnnKHGdx2qwqtJn83aiYJex9KKg%3D&pass=0&eqid=b8c820c20002f45f00000003509d0ef0&sn=48a2c&sid=85da46d814c14c4cbd41089318ddda00"
        ComboBox5.Items.Add("qq爱にnbaスc目击")
        PublicData.HotKeyWordHref(1) = "http://www.sogou.com/web/ssl?url=http%3A%2F%2Fwww.sogou.com%2Fsogou%3Fquery%3Dnba%26_ast%3D1353898797%26_asf%3Dwww.sogou.com%26w%3D01015002%26eqid%3Db8c820c20002f45f00000003509d0ef0%26s_from%3Dinput%26sourceid%3Dinter&auth=GnnKHGdx2qwqtJn83aiYJex9KKg%3D&pass=0&eqid=b8c820c20002f45f00000003509d0ef0&sn=48a2c&sid=85da46d814c14c4cbd41089318ddda00"
        ComboBox5.Items.Add("qq爱にnba热点目击")
        PublicData.HotKeyWordHref(2) = "http://www.sogou.com/web/ssl?url=http%3A%2F%2Fwww.sogou.com%2Fsogou%3Fquery%3Dnba%26_ast%3D1353898797%26_asf%3Dwww.sogou.com%26w%3D01015002%26eqid%3Db8c820c20002f45f00000003509d0ef0%26s_from%3Dinput%26sourceid%3Dinter&auth=GnnKHGdx2qwqtJn83aiYJex9KKg%3D&pass=0&eqid=b8c820c20002f45f00000003509d0ef0&sn=48a2c&sid=85da46d814c14c4cbd41089318ddda00"
        ComboBox5.Items.Add("qq爱にnbaスc目击")
        PublicData.HotKeyWordHref(3) = "http://www.sogou.com/web/ssl?url=http%3A%2F%2Fwww.sogou.com%2Fsogou%3Fquery%3Dnba%26_ast%3D1353898797%26_asf%3Dwww.sogou.com%26w%3D01015002%26eqid%3Db8c820c20002f45f00000003509d0ef0%26s_from%3Dinput%26sourceid%3Dinter&auth=GnnKHGdx2qwqtJn83aiYJex9KKg%3D&pass=0&eqid=b8c820c20002f45f00000003509d0ef0&sn=48a2c&sid=85da46d814c14c4cbd41089318ddda00"
        ComboBox5.Items.Add("qq爱にnba热点目击")
        PublicData.HotKeyWordHref(4) = "http://www.sogou.com/web/ssl?url=http%3A%2F%2Fwww.sogou.com%2Fsogou%3Fquery%3Dnba%26_ast%3D1353898797%26_asf%3Dwww.sogou.com%26w%3D01015002%26eqid%3Db8c820c20002f45f00000003509d0ef0%26s_from%3Dinput%26sourceid%3Dinter&auth=GnnKHGdx2qwqtJn83aiYJex9KKg%3D&pass=0&eqid=b8c820c20002f45f00000003509d0ef0&sn=48a2c&sid=85da46d814c14c4cbd41089318ddda00"
        ComboBox5.Items.Add("qq爱にnbaスc目击")
        PublicData.HotKeyWordHref(5) = "http://www.sogou.com/web/ssl?url=http%3A%2F%2Fwww.sogou.com%2Fsogou%3Fquery%3Dnba%26_ast%3D1353898797%26_asf%3Dwww.sogou.com%26w%3D01015002%26eqid%3Db8c820c20002f45f00000003509d0ef0%26s_from%3Dinput%26sourceid%3Dinter&auth=GnnKHGdx2qwqtJn83aiYJex9KKg%3D&pass=0&eqid=b8c820c20002f45f00000003509d0ef0&sn=48a2c&sid=85da46d814c14c4cbd41089318ddda00"
        ComboBox5.Items.Add("qq爱にnba热点目击")
        PublicData.HotKeyWordHref(6) = "http://www.sogou.com/web/ssl?url=http%3A%2F%2Fwww.sogou.com%2Fsogou%3Fquery%3Dnba%26_ast%3D1353898797%26_asf%3Dwww.sogou.com%26w%3D01015002%26eqid%3Db8c820c20002f45f00000003509d0ef0%26s_from%3Dinput%26sourceid%3Dinter&auth=GnnKHGdx2qwqtJn83aiYJex9KKg%3D&pass=0&eqid=b8c820c20002f45f00000003509d0ef0&sn=48a2c&sid=85da46d814c14c4cbd41089318ddda00"
        ComboBox5.Items.Add("qq爱にnbaスc目击")
        PublicData.HotKeyWordHref(7) = "http://www.sogou.com/web/ssl?url=http%3A%2F%2Fwww.sogou.com%2Fsogou%3Fquery%3Dnba%26_ast%3D1353898797%26_asf%3Dwww.sogou.com%26w%3D01015002%26eqid%3Db8c820c20002f45f00000003509d0ef0%26s_from%3Dinput%26sourceid%3Dinter&auth=GnnKHGdx2qwqtJn83aiYJex9KKg%3D&pass=0&eqid=b8c820c20002f45f00000003509d0ef0&sn=48a2c&sid=85da46d814c14c4cbd41089318ddda00"
        ComboBox5.Items.Add("qq爱にnba热点目击")
        PublicData.HotKeyWordHref(8) = "http://www.sogou.com/web/ssl?url=http%3A%2F%2Fwww.sogou.com%2Fsogou%3Fquery%3Dnba%26_ast%3D1353898797%26_asf%3Dwww.sogou.com%26w%3D01015002%26eqid%3Db8c820c20002f45f00000003509d0ef0%26s_from%3Dinput%26sourceid%3Dinter&auth=GnnKHGdx2qwqtJn83aiYJex9KKg%3D&pass=0&eqid=b8c820c20002f45f00000003509d0ef0&sn=48a2c&sid=85da46d814c14c4cbd41089318ddda00"
        ComboBox5.Items.Add("qq爱にnbaスc目击")
        PublicData.HotKeyWordHref(9) = "http://www.sogou.com/web/ssl?url=http%3A%2F%2Fwww.sogou.com%2Fsogou%3Fquery%3Dnba%26_ast%3D1353898797%26_asf%3Dwww.sogou.com%26w%3D01015002%26eqid%3Db8c820c20002f45f00000003509d0ef0%26s_from%3Dinput%26sourceid%3Dinter&auth=GnnKHGdx2qwqtJn83aiYJex9KKg%3D&pass=0&eqid=b8c820c20002f45f00000003509d0ef0&sn=48a2c&sid=85da46d814c14c4cbd41089318ddda00"
        ComboBox5.Items.Add("qq爱にnba热点目击")
        PublicData.HotKeyWordHref(10) = "http://www.sogou.com/web/ssl?url=http%3A%2F%2Fwww.sogou.com%2Fsogou%3Fquery%3Dnba%26_ast%3D1353898797%26_asf%3Dwww.sogou.com%26w%3D01015002%26eqid%3Db8c820c20002f45f00000003509d0ef0%26s_from%3Dinput%26sourceid%3Dinter&auth=GnnKHGdx2qwqtJn83aiYJex9KKg%3D&pass=0&eqid=b8c820c20002f45f00000003509d0ef0&sn=48a2c&sid=85da46d814c14c4cbd41089318ddda00"
        ComboBox5.Items.Add("qq爱にnbaスc目击")
        PublicData.HotKeyWordHref(11) = "http://www.sogou.com/web/ssl?url=http%3A%2F%2Fwww.sogou.com%2Fsogou%3Fquery%3Dnba%26_ast%3D1353898797%26_asf%3Dwww.sogou.com%26w%3D01015002%26eqid%3Db8c820c20002f45f00000003509d0ef0%26s_from%3Dinput%26sourceid%3Dinter&auth=GnnKHGdx2qwqtJn83aiYJex9KKg%3D&pass=0&eqid=b8c820c20002f45f00000003509d0ef0&sn=48a2c&sid=85da46d814c14c4cbd41089318ddda00"
        ComboBox5.Items.Add("qq爱にnba热点目击")
        PublicData.HotKeyWordHref(12) = "http://www.sogou.com/web/ssl?url=http%3A%2F%2Fwww.sogou.com%2Fsogou%3Fquery%3Dnba%26_ast%3D1353898797%26_asf%3Dwww.sogou.com%26w%3D01015002%26eqid%3Db8c820c20002f45f00000003509d0ef0%26s_from%3Dinput%26sourceid%3Dinter&auth=GnnKHGdx2qwqtJn83aiYJex9KKg%3D&pass=0&eqid=b8c820c20002f45f00000003509d0ef0&sn=48a2c&sid=85da46d814c14c4cbd41089318ddda00"
        ComboBox5.Items.Add("qq爱にnbaスc目击")
        PublicData.HotKeyWordHref(13) = "http://www.sogou.com/web/ssl?url=http%3A%2F%2Fwww.sogou.com%2Fsogou%3Fquery%3Dnba%26_ast%3D1353898797%26_asf%3Dwww.sogou.com%26w%3D01015002%26eqid%3Db8c820c20002f45f00000003509d0ef0%26s_from%3Dinput%26sourceid%3Dinter&auth=GnnKHGdx2qwqtJn83aiYJex9KKg%3D&pass=0&eqid=b8c820c20002f45f00000003509d0ef0&sn=48a2c&sid=85da46d814c14c4cbd41089318ddda00"
        ComboBox5.Items.Add("qq爱にnba热点目击")
        PublicData.HotKeyWordHref(14) = "http://www.sogou.com/web/ssl?url=http%3A%2F%2Fwww.sogou.com%2Fsogou%3Fquery%3Dnba%26_ast%3D1353898797%26_asf%3Dwww.sogou.com%26w%3D01015002%26eqid%3Db8c820c20002f45f00000003509d0ef0%26s_from%3Dinput%26sourceid%3Dinter&auth=GnnKHGdx2qwqtJn83aiYJex9KKg%3D&pass=0&eqid=b8c820c20002f45f00000003509d0ef0&sn=48a2c&sid=85da46d814c14c4cbd41089318ddda00"
        ComboBox5.Items.Add("qq爱にnbaスc目击")
        PublicData.HotKeyWordHref(15) = "http://www.sogou.com/web/ssl?url=http%3A%2F%2Fwww.sogou.com%2Fsogou%3Fquery%3Dnba%26_ast%3D1353898797%26_asf%3Dwww.sogou.com%26w%3D01015002%26eqid%3Db8c820c20002f45f00000003509d0ef0%26s_from%3Dinput%26sourceid%3Dinter&auth=GnnKHGdx2qwqtJn83aiYJex9KKg%3D&pass=0&eqid=b8c820c20002f45f00000003509d0ef0&sn=48a2c&sid=85da46d814c14c4cbd41089318ddda00"
        ComboBox5.Items.Add("qq爱にnba热点目击")
        PublicData.HotKeyWordHref(16) = "http://www.sogou.com/web/ssl?url=http%3A%2F%2Fwww.sogou.com%2Fsogou%3Fquery%3Dnba%26_ast%3D1353898797%26_asf%3Dwww.sogou.com%26w%3D01015002%26eqid%3Db8c820c20002f45f00000003509d0ef0%26s_from%3Dinput%26sourceid%3Dinter&auth=GnnKHGdx2qwqtJn83aiYJex9KKg%3D&pass=0&eqid=b8c820c20002f45f00000003509d0ef0&sn=48a2c&sid=85da46d814c14c4cbd41089318ddda00"
        ComboBox5.Items.Add("qq爱にnbaスc目击")
        PublicData.HotKeyWordHref(17) = "http://www.sogou.com/web/ssl?url=http%3A%2F%2Fwww.sogou.com%2Fsogou%3Fquery%3Dnba%26_ast%3D1353898797%26_asf%3Dwww.sogou.com%26w%3D01015002%26eqid%3Db8c820c20002f45f00000003509d0ef0%26s_from%3Dinput%26sourceid%3Dinter&auth=GnnKHGdx2qwqtJn83aiYJex9KKg%3D&pass=0&eqid=b8c820c20002f45f00000003509d0ef0&sn=48a2c&sid=85da46d814c14c4cbd41089318ddda00"
        ComboBox5.Items.Add("qq爱にnba热点目击")
        PublicData.HotKeyWordHref(18) = "http://www.sogou.com/web/ssl?url=http%3A%2F%2Fwww.sogou.com%2Fsogou%3Fquery%3Dnba%26_ast%3D1353898797%26_asf%3Dwww.sogou.com%26w%3D01015002%26eqid%3Db8c820c20002f45f00000003509d0ef0%26s_from%3Dinput%26sourceid%3Dinter&auth=GnnKHGdx2qwqtJn83aiYJex9KKg%3D&pass=0&eqid=b8c820c20002f45f00000003509d0ef0&sn=48a2c&sid=85da46d814c14c4cbd41089318ddda00"
        ComboBox5.Items.Add("qq爱にnbaスc目击")
        PublicData.HotKeyWordHref(19) = "http://www.sogou.com/web/ssl?url=http%3A%2F%2Fwww.sogou.com%2Fsogou%3Fquery%3Dnba%26_ast%3D1353898797%26_asf%3Dwww.sogou.com%26w%3D01015002%26eqid%3Db8c820c20002f45f00000003509d0ef0%26s_from%3Dinput%26sourceid%3Dinter&auth=GnnKHGdx2qwqtJn83aiYJex9KKg%3D&pass=0&eqid=b8c820c20002f45f00000003509d0ef0&sn=48a2c&sid=85da46d814c14c4cbd41089318ddda00"
        ComboBox5.Items.Add("qq爱にnba热点目击")
        PublicData.HotKeyWordHref(20) = "http://www.sogou.com/web/ssl?url=http%3A%2F%2Fwww.sogou.com%2Fsogou%3Fquery%3Dnba%26_ast%3D1353898797%26_asf%3Dwww.sogou.com%26w%3D01015002%26eqid%3Db8c820c20002f45f00000003509d0ef0%26s_from%3Dinput%26sourceid%3Dinter&auth=GnnKHGdx2qwqtJn83aiYJex9KKg%3D&pass=0&eqid=b8c820c20002f45f00000003509d0ef0&sn=48a2c&sid=85da46d814c14c4cbd41089318ddda00"
        ComboBox5.Items.Add("qq爱にnbaスc目击")
        PublicData.HotKeyWordHref(21) = "http://www.sogou.com/web/ssl?url=http%3A%2F%2Fwww.sogou.com%2Fsogou%3Fquery%3Dnba%26_ast%3D1353898797%26_asf%3Dwww.sogou.com%26w%3D01015002%26eqid%3Db8c820c20002f45f00000003509d0ef0%26s_from%3Dinput%26sourceid%3Dinter&auth=GnnKHGdx2qwqtJn83aiYJex9KKg%3D&pass=0&eqid=b8c820c20002f45f00000003509d0ef0&sn=48a2c&sid=85da46d814c14c4cbd41089318ddda00"
        ComboBox5.Items.Add("qq爱にnba热点目击")
        PublicData.HotKeyWordHref(22) = "http://www.sogou.com/web/ssl?url=http%3A%2F%2Fwww.sogou.com%2Fsogou%3Fquery%3Dnba%26_ast%3D1353898797%26_asf%3Dwww.sogou.com%26w%3D01015002%26eqid%3Db8c820c20002f45f00000003509d0ef0%26s_from%3Dinput%26sourceid%3Dinter&auth=GnnKHGdx2qwqtJn83aiYJex9KKg%3D&pass=0&eqid=b8c820c20002f45f00000003509d0ef0&sn=48a2c&sid=85da46d814c14c4cbd41089318ddda00"
        ComboBox5.Items.Add("qq爱にnbaスc目击")
        PublicData.HotKeyWordHref(23) = "http://www.sogou.com/web/ssl?url=http%3A%2F%2Fwww.sogou.com%2Fsogou%3Fquery%3Dnba%26_ast%3D1353898797%26_asf%3Dwww.sogou.com%26w%3D01015002%26eqid%3Db8c820c20002f45f00000003509d0ef0%26s_from%3Dinput%26sourceid%3Dinter&auth=GnnKHGdx2qwqtJn83aiYJex9KKg%3D&pass=0&eqid=b8c820c20002f45f00000003509d0ef0&sn=48a2c&sid=85da46d814c14c4cbd41089318ddda00"
        ComboBox5.Items.Add("qq爱にnba热点目击")
        PublicData.HotKeyWordHref(24) = "http://www.sogou.com/web/ssl?url=http%3A%2F%2Fwww.sogou.com%2Fsogou%3Fquery%3Dnba%26_ast%3D1353898797%26_asf%3Dwww.sogou.com%26w%3D01015002%26eqid%3Db8c820c20002f45f00000003509d0ef0%26s_from%3Dinput%26sourceid%3Dinter&auth=GnnKHGdx2qwqtJn83aiYJex9KKg%3D&pass=0&eqid=b8c820c20002f45f00000003509d0ef0&sn=48a2c&sid=85da46d814c14c4cbd41089318ddda00"
        ComboBox5.Items.Add("qq爱にnbaスc目击")
        PublicData.HotKeyWordHref(25) = "http://www.sogou.com/web/ssl?url=http%3A%2F%2Fwww.sogou.com%2Fsogou%3Fquery%3Dnba%26_ast%3D1353898797%26_asf%3Dwww.sogou.com%26w%3D01015002%26eqid%3Db8c820c20002f45f00000003509d0ef0%26s_from%3Dinput%26sourceid%3Dinter&auth=GnnKHGdx2qwqtJn83aiYJex9KKg%3D&pass=0&eqid=b8c820c20002f45f00000003509d0ef0&sn=48a2c&sid=85da46d814c14c4cbd41089318ddda00"
        ComboBox5.Items.Add("qq爱にnba热点目击")
        PublicData.HotKeyWordHref(26) = "http://www.sogou.com/web/ssl?url=http%3A%2F%2Fwww.sogou.com%2Fsogou%3Fquery%3Dnba%26_ast%3D1353898797%26_asf%3Dwww.sogou.com%26w%3D01015002%26eqid%3Db8c820c20002f45f00000003509d0ef0%26s_from%3Dinput%26sourceid%3Dinter&auth=GnnKHGdx2qwqtJn83aiYJex9KKg%3D&pass=0&eqid=b8c820c20002f45f00000003509d0ef0&sn=48a2c&sid=85da46d814c14c4cbd41089318ddda00"
        ' As in Baidu_Erase, starting at item 0 keeps the Button3 lookup within the filled slots.
        ComboBox5.SelectedIndex = 0
    End Sub
    ''' <summary>
    ''' CheckedChanged fires when RadioButton7 loses its check as well as when it gains one, so the
    ''' list is rebuilt on both changes. RadioButton13 and ComboBox5 are made visible again because
    ''' the other engine handlers hide them.
    ''' </summary>
    Private Sub RadioButton7_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton7.CheckedChanged
        RadioButton13.Visible = True
        ComboBox5.Visible = True
        Call Baidu_Erase()
    End Sub
    Private Sub Button23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    ''' <summary>
    ''' Copies the collected results, one keyword per line, to the clipboard.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' An empty result box leaves the clipboard unchanged, and no message is shown.
        If TextBox1.Text = "" Then Exit Sub
        Clipboard.Clear()
        Clipboard.SetText(TextBox1.Text)
        MsgBox("已成功复制到剪贴版！", MsgBoxStyle.Information)
    End Sub
    ''' <summary>
    ''' Fills the depth choices once when the form loads. The item order carries meaning for
    ''' GetLongKeyWord, as the comment below explains.
    ''' </summary>
    Private Sub KeyWordCollect_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The order of these two entries sets the depth passed to GetLongKeyWord, which is the
        ' index: 0 expands two levels deep, 1 three.
        ComboBox1.Items.Add("1词延伸")
        ComboBox1.Items.Add("2词延伸")
        ComboBox1.SelectedIndex = 0
    End Sub
    ''' <summary>
    ''' Checking CheckBox1 switches to long-tail expansion. Because that expansion starts from typed
    ''' text, the handler also forces keyword mode through RadioButton12. The depth combo can be
    ''' used only while the box is checked. Button3 calls this handler directly to bring the
    ''' controls into line before a run.
    ''' </summary>
    Private Sub CheckBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.Click
        If CheckBox1.Checked = True Then
            RadioButton12.Checked = True
        End If
        ComboBox1.Enabled = CheckBox1.Checked
    End Sub
    ''' <summary>
    ''' The early exit matters because this event also fires when the radio is unchecked. Without
    ''' it, selecting RadioButton13 would re-enable TextBox9.
    ''' </summary>
    Private Sub RadioButton12_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton12.CheckedChanged
        ' Keyword mode is set by a click and by the handlers that force it alike.
        If Not RadioButton12.Checked Then Exit Sub
        ComboBox5.Enabled = False
        TextBox9.Enabled = True
    End Sub
    ''' <summary>
    ''' Hot-list mode takes its input from ComboBox5, not from the typed keyword. Because this
    ''' handler uses Click, it runs only when the user clicks. Setting Checked from code does not
    ''' run it.
    ''' </summary>
    Private Sub RadioButton13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton13.Click
        ComboBox5.Enabled = True
        TextBox9.Enabled = False
    End Sub
    ''' <summary>
    ''' Like RadioButton7, this handler also runs when RadioButton8 loses its check. The hot-list
    ''' controls are shown because Sogou_Erase supplies a list for this engine.
    ''' </summary>
    Private Sub RadioButton8_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton8.CheckedChanged
        RadioButton13.Visible = True
        ComboBox5.Visible = True
        Call Sogou_Erase()
    End Sub
    ''' <summary>
    ''' Only RadioButton7 and RadioButton8 have hot-list loaders. Selecting this engine therefore
    ''' switches back to keyword mode and hides the hot-list controls, so Button3 never reaches the
    ''' hot-list branch with an engine it cannot serve.
    ''' </summary>
    Private Sub RadioButton9_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton9.CheckedChanged
        RadioButton12.Checked = True
        RadioButton13.Visible = False
        ComboBox5.Visible = False
    End Sub
    ''' <summary>
    ''' Runs the selected collection and writes each result to TextBox1 as its own line. CheckBox1
    ''' is tested first, then RadioButton12. Any other state is treated as hot-list mode. Only the
    ''' hot-list branch uses ComboBox5 and HotKeyWordHref.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' With errors ignored, a failed fetch or lookup skips only its own statement. Execution
        ' still reaches the end, where Button3 is enabled again, so one bad request never leaves
        ' the button disabled.
        On Error Resume Next
        ' Calling the handler directly re-applies CheckBox1's effect: keyword mode is forced when
        ' expansion is checked, and ComboBox1 is enabled or disabled to match. The branch choice
        ' below then works from consistent controls.
        Call CheckBox1_Click(sender, e)
        ' The empty-text check applies only in keyword mode, because hot-list mode takes no typed
        ' input.
        If RadioButton12.Checked And TextBox9.Text = "" Then
            MsgBox("请先输入关键字！", MsgBoxStyle.Critical)
            TextBox9.Focus() : Exit Sub
        End If
        ' Disabling the button stops a second run from starting while DoEvents keeps the window
        ' responsive in the crawl below. Each run starts with an empty output.
        Button3.Enabled = False : TextBox1.Text = ""
        ' TmpArr and TmpArr2 start as Nothing, so an engine with no matching branch produces no
        ' output instead of an error.
        Dim TmpArr() As String, TmpArr2() As String, nn%, mm%, ssxx%, nnrr%
        ' CheckBox1 takes priority here. Since checking it also forces RadioButton12, this branch
        ' must be tested before the keyword-mode branch, or expansion would never run.
        If CheckBox1.Checked = True Then
            If RadioButton7.Checked = True Then
                ' The engine codes passed to GetLongKeyWord follow the radio order RadioButton7,
                ' 8, 9, 1, 2, 3 as 0 to 5. The depth is SelectedIndex, the 0 or 1 that
                ' GetLongKeyWord takes.
                TmpArr = GetKeyWord_M.GetLongKeyWord(TextBox9.Text, 0, ComboBox1.SelectedIndex)
            ElseIf RadioButton8.Checked = True Then
                TmpArr = GetKeyWord_M.GetLongKeyWord(TextBox9.Text, 1, ComboBox1.SelectedIndex)
            ElseIf RadioButton9.Checked = True Then
                TmpArr = GetKeyWord_M.GetLongKeyWord(TextBox9.Text, 2, ComboBox1.SelectedIndex)
            ElseIf RadioButton1.Checked = True Then
                TmpArr = GetKeyWord_M.GetLongKeyWord(TextBox9.Text, 3, ComboBox1.SelectedIndex)
            ElseIf RadioButton2.Checked = True Then
                TmpArr = GetKeyWord_M.GetLongKeyWord(TextBox9.Text, 4, ComboBox1.SelectedIndex)
            ElseIf RadioButton3.Checked = True Then
                TmpArr = GetKeyWord_M.GetLongKeyWord(TextBox9.Text, 5, ComboBox1.SelectedIndex)
            End If
            ' An empty array has an upper bound of -1, so the loop runs zero times and adds
            ' nothing.
            If TmpArr Is Nothing = False Then
                For nn = 0 To UBound(TmpArr, 1)
                    TextBox1.Text = TextBox1.Text & TmpArr(nn) & vbNewLine
                Next
            End If
        ElseIf RadioButton12.Checked = True Then
            ' The two-level crawl first fetches related words for the typed keyword through the
            ' selected engine's function.
            If RadioButton7.Checked = True Then
                TmpArr = GetKeyWord_M.GetBaiDuRe(TextBox9.Text)
            ElseIf RadioButton8.Checked = True Then
                TmpArr = GetKeyWord_M.GetSoGouRe(TextBox9.Text)
            ElseIf RadioButton9.Checked = True Then
                TmpArr = GetKeyWord_M.GetSoSoRe(TextBox9.Text)
            ElseIf RadioButton1.Checked = True Then
                TmpArr = GetKeyWord_M.GetGoogle_CNRe(TextBox9.Text)
            ElseIf RadioButton2.Checked = True Then
                TmpArr = GetKeyWord_M.GetGoogle_ENRe(TextBox9.Text)
            ElseIf RadioButton3.Checked = True Then
                TmpArr = GetKeyWord_M.GetBaiDuZDRe(TextBox9.Text)
            End If
            ' Only the second-level results are written out, not the first-level words. For
            ' example, if the typed word returns two words and each of those returns three, the
            ' output has six lines. Two pauses are taken, one after each first-level word.
            If TmpArr Is Nothing = False Then
                For mm = 0 To UBound(TmpArr, 1)
                    ' TmpArr2 is reset on each pass. If a fetch fails and its assignment is
                    ' skipped, the previous word's results are not written again.
                    TmpArr2 = Nothing
                    If RadioButton7.Checked = True Then
                        TmpArr2 = GetKeyWord_M.GetBaiDuRe(TmpArr(mm))
                    ElseIf RadioButton8.Checked = True Then
                        TmpArr2 = GetKeyWord_M.GetSoGouRe(TmpArr(mm))
                    ElseIf RadioButton9.Checked = True Then
                        TmpArr2 = GetKeyWord_M.GetSoSoRe(TmpArr(mm))
                    ElseIf RadioButton1.Checked = True Then
                        TmpArr2 = GetKeyWord_M.GetGoogle_CNRe(TmpArr(mm))
                    ElseIf RadioButton2.Checked = True Then
                        TmpArr2 = GetKeyWord_M.GetGoogle_ENRe(TmpArr(mm))
                    ElseIf RadioButton3.Checked = True Then
                        TmpArr2 = GetKeyWord_M.GetBaiDuZDRe(TmpArr(mm))
                    End If
                    If TmpArr2 Is Nothing = False Then
                        For ssxx = 0 To UBound(TmpArr2, 1)
                            TextBox1.Text = TextBox1.Text & TmpArr2(ssxx) & vbNewLine
                        Next
                    End If
                    ' DoEvents before and after the pause keeps the form repainting and the
                    ' appended text visible during a long crawl.
                    My.[Application].DoEvents()
                    ' The pause between first-level words is KeyWordSplitTime scaled by 1000. With
                    ' a setting of 2, each pause is Sleep(2000), so the two-word example above
                    ' takes about 4 seconds in pauses alone.
                    Call PublicData.Sleep(PublicData.KeyWordSplitTime * 1000)
                    My.[Application].DoEvents()
                Next
            End If
        Else
            ' Hot-list mode reads the page stored at the index selected in ComboBox5. This works
            ' only if the list was built by Baidu_Erase or Sogou_Erase for the engine that is now
            ' checked.
            If RadioButton7.Checked = True Then
                ' If no item is selected, the index is -1 and the lookup fails. The assignment is
                ' then skipped, TmpArr stays Nothing, and nothing is written.
                TmpArr = GetKeyWord_M.GetBaiDuHot(PublicData.HotKeyWordHref(ComboBox5.SelectedIndex))
            ElseIf RadioButton8.Checked = True Then
                TmpArr = GetKeyWord_M.GetSoGouHot(PublicData.HotKeyWordHref(ComboBox5.SelectedIndex))
            End If
            ' Unlike the crawl, the hot-list branch writes every returned word directly, with no
            ' pause.
            If TmpArr Is Nothing = False Then
                For nnrr = 0 To UBound(TmpArr, 1)
                    TextBox1.Text = TextBox1.Text & TmpArr(nnrr) & vbNewLine
                Next
            End If
        End If
        ' This line is reached on success and after any ignored error, so the button is always
        ' enabled again once a run ends.
        Button3.Enabled = True
    End Sub
    ''' <summary>
    ''' This engine has no hot-list loader either, so the handler forces keyword mode and hides
    ''' ComboBox5 and RadioButton13, in the same way as RadioButton9.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged
        RadioButton12.Checked = True
        RadioButton13.Visible = False
        ComboBox5.Visible = False
    End Sub
    ''' <summary>
    ''' This handler repeats the RadioButton9 rule for its engine: keyword mode is forced and the
    ''' hot-list controls are hidden.
    ''' </summary>
    Private Sub RadioButton2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
      Handles RadioButton2.CheckedChanged
        RadioButton12.Checked = True
        RadioButton13.Visible = False
        ComboBox5.Visible = False
    End Sub
    ''' <summary>
    ''' This handler repeats the same rule for the last engine. Every engine without a hot-list
    ''' loader must leave RadioButton12 checked, or Button3 would go to the hot-list branch and
    ''' produce no output.
    ''' </summary>
    Private Sub RadioButton3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
      Handles RadioButton3.CheckedChanged
        RadioButton12.Checked = True
        RadioButton13.Visible = False
        ComboBox5.Visible = False
    End Sub
End Class
