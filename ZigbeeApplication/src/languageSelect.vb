''' <summary>
''' Holds the program's user-interface text as public two-element String arrays, one field per
''' label, caption or message. Element 0 is the Chinese text and element 1 the English text, and
''' each array is filled by its initializer when the module is first accessed. The module never
''' reads the language field itself; text changes only when other code indexes an array with it
''' again. The arrays are mutable public fields, so assigning to an element changes what every later
''' reader gets. Some entries end in a separator or padding so that a value can be concatenated
''' after them.
''' </summary>
Module languageSelect
    ''' <summary>
    ''' Index into every two-element text array below, where 0 selects the Chinese entry and 1 the
    ''' English one. Byte rules out negative values, but 2 to 255 still compile and throw
    ''' IndexOutOfRangeException on the first lookup. Changing this value alters no visible text
    ''' until a routine such as form4LanguageSelect runs again.
    ''' </summary>
    Public language As Byte = 0
    '                                                                 0: 中文  1: English
    Public T000() As String = {"VALMENO 应用程序", "VALMENO Application"}
    ''' <summary>
    ''' Holds the same Chinese and English text as T102, but as a separate array, so editing one
    ''' does not change the other.
    ''' </summary>
    Public T001() As String = {"Zigbee模块 配置", "Zigbee Module"}
    Public T002() As String = {"无线串口模块 配置", "Wireless UART"}
    ''' <summary>
    ''' T003 and T004 share the "配置" suffix pattern with T001 and T002 only in part. Each caption is
    ''' stored whole, so there is no common suffix to edit.
    ''' </summary>
    Public T003() As String = {"无线路灯模块 配置", "Street Lamp Module"}
    Public T004() As String = {"Zigbee 定位系统", "Zigbee Location System"}
    ''' <summary>
    ''' T005 and T104 share the Chinese text but differ in English, so the same Chinese caption has
    ''' two English forms.
    ''' </summary>
    Public T005() As String = {"资料下载", "Download"}
    ''' <summary>
    ''' Same Chinese text as T105, with a different English text. The two entries stay independent.
    ''' </summary>
    Public T006() As String = {"VALMENO 在线商城", "VALMENO TAOBAO"}

    ''' <summary>
    ''' Title of the location window. form4LanguageSelect appends buildData to it.
    ''' </summary>
    Public T007() As String = {"Zigbee定位系统V7.0", "Zigbee Location Card V7.0"}
    ''' <summary>
    ''' T008 to T022 are short captions, mostly under ten characters in both languages. Longer text
    ''' may not fit wherever a short caption is expected.
    ''' </summary>
    Public T008() As String = {"通讯功能", "Connect"}
    Public T009() As String = {"卡片统计", "Card Information"}
    Public T010() As String = {"在线帮助", "HELP"}
    Public T011() As String = {"地图模式", "Map View"}
    Public T012() As String = {"表格模式", "Table View"}
    Public T013() As String = {"原始数据", "Received Data"}
    Public T014() As String = {"定位卡设置", "Card Setting"}
    Public T015() As String = {"位置参考点设置", "Possition Point Setting"}
    Public T016() As String = {"系统帮助", "System Setting"}
    Public T017() As String = {"按定位卡查询", "Select Card"}
    Public T018() As String = {"按位置查询", "Select Position"}
    ''' <summary>
    ''' T019 and T020 are identical in both languages. A change made to one has to be repeated in
    ''' the other to keep them matching.
    ''' </summary>
    Public T019() As String = {"全选", "ALL"}
    Public T020() As String = {"全选", "ALL"}
    Public T021() As String = {"查找", "Select"}
    ''' <summary>
    ''' Same Chinese as T252, but the English differs in case and wording ("Card Number" versus
    ''' "CARD NO.").
    ''' </summary>
    Public T022() As String = {"卡号", "Card Number"}
    ''' <summary>
    ''' In these help lines the numbering 1 to 4 is written into the text itself. Reordering or
    ''' removing a line here does not renumber the others.
    ''' </summary>
    Public T023() As String = {"描述、类别", "Description"}
    ''' <summary>
    ''' T024 and T028 are identical, and so are T023 and T027, so these label pairs can drift apart
    ''' if only one is edited.
    ''' </summary>
    Public T024() As String = {"名称", "Name"}
    Public T025() As String = {"报警区域", "Alarm area"}
    Public T026() As String = {"地址", "Address"}
    Public T027() As String = {"描述、类别", "Description"}
    ''' <summary>
    ''' Second numbered help list, again with the numbers embedded in the strings. T037 and T042
    ''' supply its button caption and title.
    ''' </summary>
    Public T028() As String = {"名称", "Name"}
    Public T029() As String = {"保存", "SAVE"}
    Public T030() As String = {"保存", "SAVE"}
    Public T031() As String = {"帮助", "HELP"}
    Public T032() As String = {"定位卡设置帮助", "Location Card Setting Help"}
    ''' <summary>
    ''' The English slots of T033 to T036 are empty, so with language 1 these four help lines show
    ''' no text at all.
    ''' </summary>
    Public T033() As String = {"1，卡号不可以修改，也不可以增加（探测到有新的定位卡，会自动增加）", ""}
    Public T034() As String = {"2，点击每行最前面的单元格，可选中该行，按DELET键可删除该行", ""}
    Public T035() As String = {"3，点击每列最上面的单元格，可使整个表格按该列排序", ""}
    Public T036() As String = {"4，双击除卡号外的其它单元格，可修改内容，按保存按键保存修改后的内容", ""}
    Public T037() As String = {"帮助", "HELP"}
    ''' <summary>
    ''' Like T033 to T036, the English slots of T038 to T041 are empty, so the English help lines
    ''' for this list are blank.
    ''' </summary>
    Public T038() As String = {"1，位置参考点地址不可以修改，也不可以增加（在地图模式里增加位置参考点）", ""}
    Public T039() As String = {"2，位置参考点不可以在表格模式下删除（只能在地图模式下删除）", ""}
    Public T040() As String = {"3，点击每列最上面的单元格，可使整个表格按该列排序", ""}
    Public T041() As String = {"4，双击除地址外的其它单元格，可修改内容，按保存按键保存修改后的内容", ""}
    Public T042() As String = {"位置参考点设置帮助", "Position Point Setting Help"}
    ''' <summary>
    ''' T043/T045 and T044/T046 are open and close caption pairs for the serial port and the network
    ''' link. Each action and its reverse are stored as separate entries.
    ''' </summary>
    Public T043() As String = {"连接串口", "Open UART"}
    Public T044() As String = {"连接网口", "Link to Net"}
    Public T045() As String = {"断开串口", "Close UART"}
    Public T046() As String = {"断开网口", "DisConnect to Net"}
    Public T047() As String = {"正常", "OK"}
    ''' <summary>
    ''' Same Chinese as T260, with a shorter English text ("Low Voltage" versus "Low Voltage
    ''' Alarm").
    ''' </summary>
    Public T048() As String = {"低电压报警", "Low Voltage"}
    Public T049() As String = {"手动报警", "Manual Alarm"}

    ''' <summary>
    ''' T050 and T051 are the two stages of a card leaving, "maybe" and "already". Their Chinese
    ''' texts differ only in the middle words.
    ''' </summary>
    Public T050() As String = {"卡片可能离开", "Card Maybe Leave"}
    Public T051() As String = {"卡片已经离开", "Card Leaved"}

    Public T052() As String = {"连接模块", "Connect to Module"}
    Public T053() As String = {"读取参数", "Read Configuration"}
    Public T054() As String = {"设置参数", "Write Configuration"}
    Public T055() As String = {"断开报警", "Disconnect"}
    ''' <summary>
    ''' T056 to T070 hold empty text in both languages, so showing any of them displays nothing
    ''' whichever language is selected.
    ''' </summary>
    Public T056() As String = {"", ""}
    Public T057() As String = {"", ""}
    Public T058() As String = {"", ""}
    Public T059() As String = {"", ""}
    Public T060() As String = {"", ""}
    Public T061() As String = {"", ""}
    Public T062() As String = {"", ""}
    Public T063() As String = {"", ""}
    Public T064() As String = {"", ""}
    Public T065() As String = {"", ""}
    Public T066() As String = {"", ""}
    Public T067() As String = {"", ""}
    Public T068() As String = {"", ""}
    Public T069() As String = {"", ""}
    Public T070() As String = {"", ""}

    ''' <summary>
    ''' Holds the same Chinese and English text as T000, kept as a separate array.
    ''' </summary>
    Public T100() As String = {"VALMENO 应用程序", "VALMENO Application"}
    Public T101() As String = {"CC2630/50系列", "CC2630/50 Serials"}
    Public T102() As String = {"Zigbee模块 配置", "Zigbee Module"}
    Public T103() As String = {"Zigbee网络", "Zigbee Topology"}
    Public T104() As String = {"资料下载", "Datasheet Download"}
    Public T105() As String = {"VALMENO 在线商城", "Online Shop"}
    Public T106() As String = {"切换地图", "Change Map"}
    Public T107() As String = {"确认", "OK"}
    Public T108() As String = {"放弃", "Cancel"}
    Public T109() As String = {"打开", "Open"}
    Public T110() As String = {"选择地图文件", "Select Map"}
    ''' <summary>
    ''' Both entries end with "--", so any text concatenated after it follows the dashes directly,
    ''' with no extra separator.
    ''' </summary>
    Public T111() As String = {"Zigbee模块配置 CC2630/50系列 --", "Zigbee Module Configure -CC2630/50 Serials --"}
    Public T112() As String = {"连接模块", "Link To Module"}
    Public T113() As String = {"写入参数", "Write Parameters"}
    Public T114() As String = {"结果显示", "Return Parameters"}
    Public T115() As String = {"给Router预设的参数", "Presetting Parameters To Router"}
    Public T116() As String = {"选择串口", "COM"}
    Public T117() As String = {"连接状态", "Link Status"}
    Public T118() As String = {"波特率", "Baud Rate"}
    ''' <summary>
    ''' Same Chinese as T338, with different English wording ("Point Type" versus "Node type").
    ''' </summary>
    Public T119() As String = {"节点类型", "Point Type"}
    ''' <summary>
    ''' Both entries are identical, so this label looks the same in either language. T120 and T366
    ''' have the same property.
    ''' </summary>
    Public T120() As String = {"PAN ID", "PAN ID"}
    Public T121() As String = {"频道", "Channel"}
    Public T122() As String = {"天线选择", "Select Antenna"}
    Public T123() As String = {"传输模式", "Transfer Model"}
    Public T124() As String = {"自定义地址", "User-defined Address"}

    ''' <summary>
    ''' Holds exactly the same pair as T118, again as its own array.
    ''' </summary>
    Public T125() As String = {"波特率", "Baud Rate"}
    Public T126() As String = {"数据位", "Data Bits"}
    Public T127() As String = {"停止位", "Stop Bits"}
    Public T128() As String = {"校验位", "Parity Bit"}
    Public T129() As String = {"连接模块", "CONNECT"}
    Public T130() As String = {"读取参数", "READ"}
    Public T131() As String = {"写入参数", "WRITE"}
    Public T132() As String = {"模块重启", "RESET"}
    Public T133() As String = {"系统帮助", "HELP ？"}
    Public T134() As String = {"打开串口错误，串口不存在或其它软件正在使用该串口", "Open Error，Maybe other software use this COM port now"}
    ''' <summary>
    ''' The colon is part of the value, a full-width "：" in Chinese and ":" in English, so data
    ''' appended to it needs no separator.
    ''' </summary>
    Public T135() As String = {"指令回复数据：", "Return Data:"}


    ''' <summary>
    ''' Opposite caption to T129. Both are upper-case in English.
    ''' </summary>
    Public T136() As String = {"断开模块", "DISCONNECT"}
    ''' <summary>
    ''' Ends with "V" so the module version can follow directly. Removing the trailing letter leaves
    ''' a bare number.
    ''' </summary>
    Public T137() As String = {"连接成功，模块版本V", "Link Success, Module Version is V"}
    ''' <summary>
    ''' The trailing "= " is part of the value, so a caller can concatenate the rate directly after
    ''' it.
    ''' </summary>
    Public T138() As String = {"波特率=", "Baud Rate = "}
    Public T139() As String = {"串口格式", "Port Format"}
    Public T140() As String = {"模块连接失败", "Connect Fail"}
    Public T141() As String = {"串口或波特率错误", "COM select Error or using"}
    Public T142() As String = {"参数写入成功", "Write to Module Success"}
    Public T143() As String = {"模块重启后修改生效", "Effect aftert Module Rese"}
    ''' <summary>
    ''' T142 to T144 are status messages. T143 tells the user that written settings take effect only
    ''' after a module reset, so it is meaningful only alongside a write success.
    ''' </summary>
    Public T144() As String = {"重启指令发送成功", "Reset Module Instruction Sent"}
    Public T145() As String = {"网络参数", "Zigbee Net Parameters"}
    Public T146() As String = {"短地址", "Short Address"}
    ''' <summary>
    ''' Carries its own parentheses, full-width in Chinese, so it can stand after an address without
    ''' extra punctuation.
    ''' </summary>
    Public T147() As String = {"（未加入网络）", "(Not Jion Zigbee Net)"}
    Public T148() As String = {"MAC地址", "MAC Add"}

    Public T149() As String = {"传输参数", "Traansfer Parameter"}
    Public T150() As String = {"串口参数", "COM Parameters"}
    Public T151() As String = {"PAN ID 输入错误", "PAN ID input error"}
    Public T152() As String = {"自定义地址输入错误", "User-defined Address error"}
    Public T153() As String = {"板载天线", "Built-in Antenna"}
    Public T154() As String = {"外置天线", "External Antenna"}
    Public T155() As String = {"透明传输", "Transparency"}
    Public T156() As String = {"8位", "8 Bits"}
    Public T157() As String = {"1位", "1 Bit"}


    ''' <summary>
    ''' Ends with " --" in both languages, like T111, so a suffix can be concatenated directly.
    ''' </summary>
    Public T158() As String = {"Zigbee 网络结构 --", "Zigbee Topology --"}
    Public T159() As String = {"通讯设置", "Connect Setting"}
    Public T160() As String = {"功能", "Function"}
    Public T161() As String = {"节点列表", "Point List"}
    Public T162() As String = {"串口格式：默认8-N-1", "Format: 8-N-1"}
    Public T163() As String = {"串口未连接", "Not Connected"}
    Public T164() As String = {"节点个数", "Point Numbers"}
    Public T165() As String = {"读取 网络结构", "READ TOPOLOGY"}
    Public T166() As String = {"刷新", "REFRESH"}

    ''' <summary>
    ''' The trailing spaces are part of the stored text and are shown as-is. Trimming them changes
    ''' the displayed width.
    ''' </summary>
    Public T167() As String = {"使用指南    ", "USER GUIDER    "}
    Public T168() As String = {"地图模式    ", "MAP MODEL    "}

    Public T169() As String = {"持续测试", "Keeping Get"}
    ''' <summary>
    ''' 8-N-1 means 8 data bits, no parity and 1 stop bit. This matches the 8 Bits and 1 Bit entries
    ''' in T156 and T157.
    ''' </summary>
    Public T170() As String = {"串口 选择错误", "COM Select Error"}
    Public T171() As String = {"连接已断开", "COM Port Disconnected"}
    Public T172() As String = {"已连接模块", "Connected"}
    Public T173() As String = {"连接的模块不是Coordinator", "Connected Point is not Coordinator"}
    ''' <summary>
    ''' Ends in ": " in both languages, so a size value can be appended directly. T295 follows the
    ''' same pattern.
    ''' </summary>
    Public T174() As String = {"地图区域最佳尺寸为: ", "Map Optimum Size: "}
    Public T175() As String = {"地图最佳尺寸", "The Map Optimum Size"}
    ''' <summary>
    ''' T176 and T177 share their Chinese with T273 and T274, but the English says "Scaleplate" here
    ''' and "Gridding" there.
    ''' </summary>
    Public T176() As String = {"显示标尺", "Display Scaleplate"}
    Public T177() As String = {"删除标尺", "Hide Scaleplate"}
    Public T178() As String = {"写入指令", "Write Instruction"}
    Public T179() As String = {"参数写入失败", "Write to Module Failed"}
    Public T180() As String = {"已选择参数的写入指令：", "Write Instruction for Selected Parameters:"}
    Public T181() As String = {"读参数错误", "Read Paamers Erro"}

    ''' <summary>
    ''' The Chinese text lists more arrow-separated steps than the English one, so the two languages
    ''' do not give the same level of detail.
    ''' </summary>
    Public T182() As String = {"请关闭配置软件，重新打开-->连接模块-->写入参数（按默认参数写入）-->重启 -->再重新配置", "Please Close this Software, Open --> CONNECT -->WRITE -->RESET"}
    ''' <summary>
    ''' The suffix _1 breaks the T-number sequence. Any lookup that builds names from numbers will
    ''' not reach this entry.
    ''' </summary>
    Public T182_1() As String = {"请断开模块（不要关闭软件）,并重新连接", "Please Disconnect Module (Don't Close this Software), and Link Module"}
    ''' <summary>
    ''' Covers both a bad instruction and a write that is not allowed, in a single message with no
    ''' way to tell which occurred.
    ''' </summary>
    Public T183() As String = {"指令错误或禁止写入", "Parameters Error or Prohibit Writting"}

    Public T184() As String = {"Zigbee模块测试", "Module Checking"}
    Public T185() As String = {"Zigbee配置软件 帮助", "Zigbee Configuration Help"}
    Public T186() As String = {"保存网络拓扑", "Save Net Topology"}
    Public T187() As String = {"节点设置", "PointSetting"}
    Public T188() As String = {"保存", "SAVE"}
    Public T189() As String = {"打开", "OPEN"}
    Public T190() As String = {"打开网络设置", "Open The Net Setting"}
    Public T191() As String = {"Zigbee节点设置", "Zigbee Point Setting"}
    Public T192() As String = {"Zigbee网络拓扑节点显示设置", "Zigbee Topology Point Display Setting"}
    ''' <summary>
    ''' T193 is an unfinished phrase ending in a possessive. T194 and T195 give the two options that
    ''' complete it, so the three should be edited together.
    ''' </summary>
    Public T193() As String = {"在Zigbee拓扑图上，显示节点的", "In Zigbee Topology Map, Display Point's"}
    Public T194() As String = {"短地址", "Short Address"}
    Public T195() As String = {"名称", "Name"}
    Public T196() As String = {"取消", "Cancel"}
    Public T197() As String = {"另存为", "Save As"}
    Public T198() As String = {"保存成功", "Save Parameters Success"}
    Public T199() As String = {"选择要打开的设置文件", "Select The Setting File"}
    Public T200() As String = {"Zigbee网络拓扑", "Zigbee Net Topology"}
    Public T201() As String = {"选择文件路径", "Select The Setting File Path"}
    ''' <summary>
    ''' T202 to T206 come in pairs: enable/disable captions and enabled/disabled states. Keeping the
    ''' wording parallel keeps the two states easy to tell apart.
    ''' </summary>
    Public T202() As String = {"启用加密", "Open Encription"}
    Public T203() As String = {"不使用加密", "Close Encription"}
    Public T204() As String = {"加密设置", "Encription Setting"}
    Public T205() As String = {"已启用加密", "Encription Opened"}
    Public T206() As String = {"未启用加密", "Encription Closed"}
    Public T207() As String = {"密码", "PassWord"}
    ''' <summary>
    ''' T208 to T210 shorten the English to "T +" while the Chinese spells out the transfer mode, so
    ''' the English is much shorter than its Chinese counterpart.
    ''' </summary>
    Public T208() As String = {"透传+自定义地址", "T + User Addr"}
    Public T209() As String = {"透传+短地址", "T + Short Addr"}
    Public T210() As String = {"透传+MAC地址", "T + MAC Addr"}
    Public T211() As String = {"Zigbee定位系统", "Zigbee Location"}

    Public T212() As String = {"Zigbee/Lora 网关配置", "Zigbee/Lora Gateway"}
    Public T213() As String = {"Zigbee网关配置", "Zigbee Gateway Configure"}
    Public T214() As String = {"网口参数", "Gateway Parameters"}
    Public T215() As String = {"模块网络协议", "Network Protocol"}
    Public T216() As String = {"IP方式", "IP Protocol"}
    Public T217() As String = {"模块IP地址", "IP Address"}
    Public T218() As String = {"子网掩码", "Subnet mask"}
    Public T219() As String = {"网关", "Gateway"}
    Public T220() As String = {"端口", "Port"}
    Public T221() As String = {"目标IP地址", "Target IP Address"}
    Public T222() As String = {"目标端口", "Target Port"}
    Public T223() As String = {"注意事项", "Note"}
    ''' <summary>
    ''' T224 to T227 carry their list numbers inside the text, "1，" in Chinese and "1, " in English,
    ''' so the punctuation after the number differs between the two languages.
    ''' </summary>
    Public T224() As String = {"1，如果Zigbee网关作为定位系统的数据节点，一定要将模块网络协议设置成UDP", "1, If the Zigbee Gateway as Data Point in Zigbee location system, the net protocol must be UDP"}
    Public T225() As String = {"2，如果Zigbee/Lora网关是直接连接电脑使用，IP方式不能设置为 DHCP，因为电脑不能给模块分配IP地址", "2, If the Zigbee/Lora Gateway is connect to PC directly, the IP Protocol must not be DHCP"}

    Public T226() As String = {"3，如果Zigbee/Lora网关已经直接连接电脑并且IP方式已经设置为 DHCP ，此时电脑将扫描不到Zigbee/Lora网关，需要将Zigbee/Lora网关通过路由器与电脑连接，可重新配置Zigbee/Lora网关", "3, If the Zigbee/Lora gateway has been directly connected to the computer and the IP is set to DHCP, PC will can't link to Module, must connect the Zigbee/Lora Gateway to net router"}
    Public T227() As String = {"4，配置完网口参数后，运行虚拟串口软件，可通过虚拟串口来配置Zigbee/Lora部分参数，节点类型=Coordinator，波特率=115200，串口格式=8-N-1，一定不能修改，否则连接不上", "4, After configuring the network parameters ,can through the virtual serial port to configure the Zigbee/Lora parameters"}
    ''' <summary>
    ''' The static-IP caption is the alternative to the DHCP setting that the notes in T225 and T226
    ''' warn about.
    ''' </summary>
    Public T228() As String = {"静态IP", "Static IP"}

    ''' <summary>
    ''' The Chinese entry states the required settings Coordinator, 115200 and 8-N-1, while the
    ''' English entry leaves them out. Changing one language does not keep the two in step.
    ''' </summary>
    Public T229() As String = {"读参数成功，回复数据为：", "Read Success, write back data as :"}
    ''' <summary>
    ''' T229 to T232 end with a colon in both languages, so returned data or a retry note can be
    ''' appended directly.
    ''' </summary>
    Public T230() As String = {"读参数失败，请再次尝试：", "Read Failed, try again :"}
    Public T231() As String = {"写IP地址参数失败，请再次尝试：", "Write IP Address Failed, try again :"}
    Public T232() As String = {"写目标端口，目标IP地址失败，请再次尝试：", "Write target IP Address and port Failed, try again :"}
    Public T233() As String = {"复位成功,写入成功", "Write success"}
    ''' <summary>
    ''' Ends with ": " in English but only "：" in Chinese, so the spacing of appended text differs
    ''' by language.
    ''' </summary>
    Public T234() As String = {"复位失败，请再次尝试：", "Reset failed, try again : "}

    ''' <summary>
    ''' Like T237, this ends in "= " so an address can be appended directly to it.
    ''' </summary>
    Public T235() As String = {"IP地址 = ", "IP Add = "}
    ''' <summary>
    ''' Unlike T235 and T237, this entry already contains its value after "= ", so nothing is meant
    ''' to be appended.
    ''' </summary>
    Public T236() As String = {"设备名称 = Zigbee/Lora 网关", "Name = Zigbee/Lora Gateway"}
    Public T237() As String = {"MAC地址 = ", "MAC Add = "}
    Public T238() As String = {"写入参数正确，返回数据为：", "Write success, write back data as: "}
    ''' <summary>
    ''' T239 to T241 are the selected, detected and in-alarm card states. They are short single
    ''' labels.
    ''' </summary>
    Public T239() As String = {"已选择卡片", "Selected"}
    Public T240() As String = {"探测到卡片", "Detected"}
    Public T241() As String = {"处于报警状态卡片", "In Alarm"}
    Public T242() As String = {"餐厅模式", "Restaurant mode"}
    ''' <summary>
    ''' T243 and T244 are the previous and next page captions, a pair like T043 and T045.
    ''' </summary>
    Public T243() As String = {"上一页", "Pre"}
    Public T244() As String = {"下一页", "Next"}
    Public T245() As String = {"N-N透传", "N-N Net"}

    ''' <summary>
    ''' T246 and T247 are identical in both languages. T269 has the same Chinese but different
    ''' English.
    ''' </summary>
    Public T246() As String = {"添加位置参考点", "Add position reference point"}
    Public T247() As String = {"添加位置参考点", "Add position reference point"}
    ''' <summary>
    ''' Padded with trailing spaces like T167 and T168. Keep the padding consistent if the text
    ''' changes.
    ''' </summary>
    Public T248() As String = {"自动模式    ", "AUTO MODEL    "}
    Public T249() As String = {"找到节点", "Find Points"}
    Public T250() As String = {"无线串口测试", "WirlessUart Test"}
    Public T251() As String = {"Zigbee网络测试", "Zigbee Net Test"}
    ''' <summary>
    ''' T252 to T265 read as a set of column headings in both languages. T259 and T261 are identical
    ''' ("Time"), so two columns can carry the same header.
    ''' </summary>
    Public T252() As String = {"卡号", "CARD NO."}
    Public T253() As String = {"卡片(描述、类别)", "CARD Description"}
    Public T254() As String = {"卡片(名称)", "CARD Name"}
    Public T255() As String = {"相对距离", "Relative Distance"}
    Public T256() As String = {"位置(16)", "Location(HEX)"}
    Public T257() As String = {"位置(描述、类别)", "Location Description"}
    Public T258() As String = {"位置(名称)", "Location Name"}
    Public T259() As String = {"时间", "Time"}
    Public T260() As String = {"低电压报警", "Low Voltage Alarm"}
    Public T261() As String = {"时间", "Time"}
    Public T262() As String = {"手动报警", "Mannual Alarm"}
    Public T263() As String = {"卡片是否离开", "Card Leave"}
    Public T264() As String = {"是否进入报警区域", "Enter Alarm Area"}
    Public T265() As String = {"手腕断开报警", "Wrist Disconnect Alarm"}
    Public T266() As String = {"设置区域", "Setting Area"}
    ''' <summary>
    ''' Same English as T275 ("Map Size"), while the Chinese differs ("地图尺寸" versus "地图区域尺寸").
    ''' </summary>
    Public T267() As String = {"地图尺寸", "Map Size"}
    Public T268() As String = {"设置报警时间", "Setting Alarm Time"}
    Public T269() As String = {"添加位置参考点", "Add Location Reference"}
    Public T270() As String = {"导入地图", "Input Map"}
    ''' <summary>
    ''' Same Chinese as T287 and T106. The English varies between "Change Map" and "Change Maps".
    ''' </summary>
    Public T271() As String = {"切换地图", "Change Map"}
    Public T272() As String = {"刷新地图", "Refresh Map"}
    Public T273() As String = {"显示标尺", "Display Gridding"}
    Public T274() As String = {"删除标尺", "Delet Gridding"}
    Public T275() As String = {"地图区域尺寸", "Map Size"}
    Public T276() As String = {"定位卡显示方式", "Card Display Type"}
    Public T277() As String = {"环绕显示", "Encircle Display"}
    Public T278() As String = {"下拉式显示", "Dropdown Display"}
    Public T279() As String = {"切换 管理地图", "Change Maps"}
    ''' <summary>
    ''' The English reads "Delet", the same spelling as T274. A search for "Delete" in these tables
    ''' will not find either entry.
    ''' </summary>
    Public T280() As String = {"删除", "Delet"}
    Public T281() As String = {"导入地图", "Input Map"}
    Public T282() As String = {"选择地图文件", "Select Map"}
    Public T283() As String = {"地图名称", "Map Name"}
    Public T284() As String = {"打开", "Open"}
    Public T285() As String = {"确认", "OK"}
    Public T286() As String = {"放弃", "Abandon"}
    Public T287() As String = {"切换地图", "Change Maps"}
    Public T288() As String = {"设置位置参考点", "Setting Location Reference"}
    Public T289() As String = {"位置参考点地址", "Location Reference Add"}
    Public T290() As String = {"位置参考点描述、类别", "Location Reference Discription"}
    Public T291() As String = {"位置参考点名称", "Location Reference Name"}
    Public T292() As String = {"定位区域显示半径", "Display Circle Radius"}
    Public T293() As String = {"位置参考点颜色", "Display Colors"}
    Public T294() As String = {"选择颜色", "Selext Colors"}
    ''' <summary>
    ''' Ends in spaces in English ("is  ") and in ": " in Chinese, so a value appended to it is
    ''' separated differently in each language.
    ''' </summary>
    Public T295() As String = {"地图区域尺寸为: ", "The Map Size is  "}

    ''' <summary>
    ''' T296 to T304 give one sequence number, three distance/reference pairs numbered 1 to 3, then
    ''' time and date. The digits are part of each string.
    ''' </summary>
    Public T296() As String = {"序号", "NO."}
    Public T297() As String = {"相对距离1", "Relative Distance 1"}
    Public T298() As String = {"位置参考点1", "Location Reference 1"}
    Public T299() As String = {"相对距离2", "Relative Distance 2"}
    Public T300() As String = {"位置参考点2", "Location Reference 2"}
    Public T301() As String = {"相对距离3", "Relative Distance 3"}
    Public T302() As String = {"位置参考点3", "Location Reference 3"}
    Public T303() As String = {"数据时间", "Time"}
    Public T304() As String = {"数据日期", "Date"}
    Public T305() As String = {"设置网口", "Setting Net Receive"}
    ''' <summary>
    ''' Describes where location data is received. Like T307, it states this in text only and sets
    ''' nothing.
    ''' </summary>
    Public T306() As String = {"接收定位数据的IP地址：即Zigbee网关的目标IP", "Receiving the IP address of the location data: the target IP of the Zigbee gateway"}
    ''' <summary>
    ''' Both languages state that only UDP is accepted for location data, matching the first note in
    ''' T224.
    ''' </summary>
    Public T307() As String = {"接收定位数据的端口：即Zigbee网关的目标IP", "The port that receives the location of the data: the target IP of the Zigbee gateway"}
    Public T308() As String = {"定位数据使用的网络协议：只支持UDP", "Network protocol used for location data: only support UDP"}

    ''' <summary>
    ''' Tells the user to read parameters before writing. Showing it enforces no order itself.
    ''' </summary>
    Public T309() As String = {"请先 读取参数", "Please READ Fist"}
    Public T310() As String = {"自动选择", "AUTO"}

    ''' <summary>
    ''' T311 to T316 are validation and selection messages, each naming one field. A new check needs
    ''' its own entry.
    ''' </summary>
    Public T311() As String = {"请点击已连接的模块", "Please Click the Linked Module"}
    Public T312() As String = {"返回的数据有误，请重新读取，或手动输入参数再写入", "The data returned is incorrect. Please read it again or enter parameters manually before writing it"}
    Public T313() As String = {"本地端口值错误", "Local port value error"}
    Public T314() As String = {"目标端口值错误", "Target port value error"}
    Public T315() As String = {"MAC地址错误", "MAC Address error"}
    Public T316() As String = {"目标IP地址错误", "Target IP address error"}

    ''' <summary>
    ''' Same Chinese as T353 and T354, but the English is "Main"/"Device" here and "Master"/"Slave"
    ''' there.
    ''' </summary>
    Public T317() As String = {"主模块", "Main"}
    Public T318() As String = {"从模块", "Device"}
    Public T319() As String = {"正在连接", "Connecting"}
    Public T320() As String = {"透明传输", "Transparent"}
    Public T321() As String = {"透明传输+短地址", "Transparent+ShortAdd"}
    Public T322() As String = {"写入参数正确", "Write Module Right"}
    Public T323() As String = {"远程修改参数", "Remote modification of parameters"}
    ''' <summary>
    ''' The firmware version limit exists only as text. Nothing in this module checks a version.
    ''' </summary>
    Public T324() As String = {"固件V8.4以上才支持此功能", "Firmware V8.4 or more supports this feature"}
    Public T325() As String = {"自定义地址输入错误", "Custom Address Input Error"}
    Public T326() As String = {"写入成功", "Write successfully"}
    Public T327() As String = {"写入失败", "Write failure"}
    Public T328() As String = {"读取成功", "Read successful"}
    Public T329() As String = {"读取失败", "Read failure"}
    Public T330() As String = {"重启成功", "Reset successfully"}
    Public T331() As String = {"重启失败", "Reset failure"}
    ''' <summary>
    ''' T332 to T336 are help sentences explaining the master/slave, network ID, password and
    ''' transfer settings named in T338 to T345.
    ''' </summary>
    Public T332() As String = {"主模块或从模块，可使用1主多从或多主多从，主从之间透明传输", "Master module or slave module, can use 1 master multi-slave or multi-master multi-slave, transparent transmission between master and slave"}
    Public T333() As String = {"同一组模块，必须使用相同的网络ID，主模块建议使用默认ID", "The same group of modules must use the same network ID. The main module recommends using the default ID."}
    Public T334() As String = {"同一组模块，必须使用相同的密码", "The same group of modules must use the same password"}
    Public T335() As String = {"主从之间透明传输，目前只有透明传输", "Transparent transmission between master and slave, only transparent transmission at present"}
    Public T336() As String = {"与所连接的设备一致", "Consistent with the equipment connected"}
    ''' <summary>
    ''' The short label for the module serial number. T346 is the longer note saying it is unique
    ''' and cannot be changed.
    ''' </summary>
    Public T337() As String = {"模块序列号", "Module SN"}
    Public T338() As String = {"节点类型", "Node type"}
    Public T339() As String = {"网络ID", "Net ID"}
    Public T340() As String = {"密码", "Password"}
    Public T341() As String = {"传输模式", "Trans Mode"}
    Public T342() As String = {"波特率", "Baud Rate"}
    ''' <summary>
    ''' The leading spaces in the English entry are part of the value, as in T355, T356 and T360.
    ''' </summary>
    Public T343() As String = {"数据位", "Data Bit"}
    Public T344() As String = {"停止位", "Stop Bit"}
    Public T345() As String = {"校验位", "Parity"}
    Public T346() As String = {"模块序列号，唯一，不可修改", "Module Sequence Number, Unique, Unmodifiable"}
    ''' <summary>
    ''' The English value begins with two spaces, which are part of the displayed text.
    ''' </summary>
    Public T347() As String = {"选择串口", "  COM"}
    Public T348() As String = {"波特率", "BaudR"}
    Public T349() As String = {"读取参数", "READ"}
    Public T350() As String = {"写入参数", "WRITE"}
    Public T351() As String = {"模块重启", "RESET"}
    Public T352() As String = {"系统帮助", "System Help"}
    Public T353() As String = {"主模块", "Master"}
    Public T354() As String = {"从模块", "Slave"}
    Public T355() As String = {"模块参数", " Module Parameter "}
    Public T356() As String = {"连接模块", " Link To Module "}

    ''' <summary>
    ''' The network ID is limited to 8 letters or digits, and the password in T363 to 4. These texts
    ''' only describe the limit and enforce nothing themselves.
    ''' </summary>
    Public T357() As String = {"云透传模块设置", "Cloud Transmission Module Settings"}
    Public T358() As String = {"云透传模块", "Cloud Transmission"}

    Public T359() As String = {"致力于数据传输", "Committed To Data Transmission"}
    Public T360() As String = {"语言选择", " Language Select "}
    ''' <summary>
    ''' Both entries are padded with dashes to a line, but the counts differ, so the two languages
    ''' are not the same width.
    ''' </summary>
    Public T361() As String = {"技术支持  --------------------------------", "Technical Support  ----------------------"}
    Public T362() As String = {"网络ID只能使用字母与数字组合，8位", "Network ID can only be composed of letters and numbers, 8 Bits"}
    Public T363() As String = {"密码只能使用字母与数字组合，4位", "Passwords can only be composed of letters and numbers, 4 Bits"}

    ''' <summary>
    ''' Another application title alongside T000 and T100, stored as its own pair.
    ''' </summary>
    Public T364() As String = {"Selnonor应用程序", "Selnonor Application"}
    Public T365() As String = {"Lora参数", "Lora"}
    Public T366() As String = {"PAN ID(Hex)", "PAN ID(Hex)"}
    ''' <summary>
    ''' The "(Hex)" suffixes on T366, T367, T371, T373 and T374 describe the expected input format
    ''' in text only. They do not validate anything.
    ''' </summary>
    Public T367() As String = {"自定义地址(Hex)", "User-defined Address(Hex)"}
    Public T368() As String = {"当前模块参数", "module parameters "}
    Public T369() As String = {"给Router预设的参数", "Preset parameters for router "}
    Public T370() As String = {"发送的指令：", "Send Instruction:"}
    Public T371() As String = {"密码(HEX)", "Password(HEX)"}
    Public T372() As String = {"系统帮助 -- GET HELP", "GET HELP"}
    Public T373() As String = {"MAC地址(HEX)", "MAC Add(HEX)"}
    Public T374() As String = {"短地址(HEX)", "Short Add(HEX)"}
    ''' <summary>
    ''' T375 to T380 are radio parameter labels. T379 is abbreviated to "CR" in English, while its
    ''' Chinese text is spelled out in full.
    ''' </summary>
    Public T375() As String = {"Modem类型", "Modem Type"}
    Public T376() As String = {"频点", "Frenquency"}
    Public T377() As String = {"带宽", "Bandwidth"}
    Public T378() As String = {"扩频因子", "SpreadingFactor"}
    Public T379() As String = {"码率", "CR"}
    Public T380() As String = {"发射功率", "TX Power"}
    Public T381() As String = {"名称", "NAME"}
    Public T382() As String = {"参数", "Parameters"}
    Public T383() As String = {"参数写入成功", "Parameter written successfully"}
    Public T384() As String = {"参数写入失败", "Parameter write failed"}
    Public T385() As String = {"参数禁止写入", "Parameter disable writing"}
    Public T386() As String = {"写入没有回复，写入失败", "Write no reply, write failed"}
    Public T387() As String = {"LORA模块设置", "LORA MODULE Setting"}
    Public T388() As String = {"给从模块预设的参数", "Preset parameters for slave"}
    Public T389() As String = {"LoRa模块", "LoRa Module"}
    Public T390() As String = {"LoRa网络", "LoRa MeshNet"}
    ''' <summary>
    ''' The English texts of T391 and T392 end with a space, which is part of the value.
    ''' </summary>
    Public T391() As String = {"模块要加入WIFI网络的名称", "The name of the WiFi "}
    Public T392() As String = {"模块要加入WIFI网络的密码", "The password of the WiFi "}
    ''' <summary>
    ''' Gives a firmware version threshold in text only, like T324. No version is compared here.
    ''' </summary>
    Public T393() As String = {"固件版本低于V1.5的，沿用EasyLink按键连接WIFI", "If the firmware version is lower than v1.5, use the easylink button to connect to WiFi "}
    Public T394() As String = {"WIFI参数", "WiFi parameters"}
    Public T395() As String = {"关闭", "CLOSE"}
    Public T396() As String = {"WIFI密码", "Wifi password"}
    Public T397() As String = {"也可以连按三次EasyLink按键，通过手机配网（可能IOS不支持）", "You can also press the easylink button three times to connect the network through the mobile phone (maybe IOS does not support it)"}

    Public T398() As String = {"波特率选择", "Baud Rate"}
    Public T399() As String = {"LoRa组网 帮助", "LoRa MeshNet Help"}
    ''' <summary>
    ''' The numbering skips T400, T403 and T405 to T407, so a reference to any of those names does
    ''' not compile.
    ''' </summary>
    Public T401() As String = {"FSK参数", "FSK Parameter"}
    Public T402() As String = {"系统帮助", "HELP"}
    ''' <summary>
    ''' Both languages use the Latin word "Error" as the marker, so the marker reads the same
    ''' whichever language is selected.
    ''' </summary>
    Public T404() As String = {"写入指令有错误，请检查标记为Error的参数", "The write instruction has errors, check the parameters marked Error"}
    ''' <summary>
    ''' The last entry in the table. Its English caption reads "Setting" where other module captions
    ''' such as T387 also use "Setting".
    ''' </summary>
    Public T408() As String = {"FSK模块配置", "FSK Module Setting"}

End Module
