''' <summary>
''' Builds four lookup tables. GetActionName holds 336 alarm labels and GetName holds 529 parameter
''' labels. InitConfig holds the factory-default parameter values, and ActionType holds a category
''' code for each alarm slot. Alarm and parameter labels come in a Chinese or an English set, chosen
''' by InitValue(1). Many labels are built from editable strings that stringFromConfig reads at
''' fixed offsets, and fixed text is used when a string is empty; InitConfig_Init writes default
''' strings at those same offsets through string2Config. GetName and InitConfig share one index
''' layout, as do GetActionName and ActionType (0–335), so moving a slot in one table means moving
''' it in its partner; every routine starts with a ReDim that discards earlier contents.
''' </summary>
Module Initial_Value
#Region "设置报警名列表"
    ''' <summary>
    ''' Fills GetActionName with one label per alarm slot 0–335, grouped in 16-slot blocks, with
    ''' block k starting at 16*k. InitValue(1) = 0 selects Chinese text and 1 selects English. For
    ''' any other value the array is only reallocated, so every slot is Nothing. Slots that neither
    ''' branch writes, such as 3–5, 7, 13 and 15, also stay Nothing rather than an empty string.
    ''' </summary>
    Public Sub AlarmName()
        Dim i As Integer = 0
        ' ReDim without Preserve creates a fresh array with upper bound 335 (336 elements), so
        ' labels from an earlier call, including the other language, are discarded.
        ReDim GetActionName(335)
        If InitValue(1) = 0 Then
            GetActionName(0) = "公共报警"
            GetActionName(1) = "公共停机报警"
            GetActionName(2) = "公共警告报警"
            GetActionName(6) = "系统在风浪模式"
            GetActionName(8) = "系统在机旁模式"
            GetActionName(9) = "系统在遥控模式"
            GetActionName(10) = "系统在越控模式"
            GetActionName(11) = "系统在自检模式"
            GetActionName(12) = "系统在自动模式"
            GetActionName(14) = "机组正常运行"

            ' In the loop below, i is the block size used as a multiplier, so i * k is the first
            ' slot of block k. Further down it is reassigned and used as a plain offset (i * 1).
            i = 16
            ' For each bit position j, this copies the name of enum value j into each listed
            ' block. JianKong1 fills 16–31, JianKong2 fills 32–47, and so on through JianKong9 at
            ' 144–159, then JianKong13 at 208–223, JianKong14 at 224–239, JianKong19 at 304–319
            ' and JianKong20 at 320–335. Enum.GetName returns Nothing when an enum has no member
            ' with that value. Blocks 160–207 and 240–303 are not touched.
            For j As Integer = 0 To 15
                GetActionName(i * 1 + j) = System.Enum.GetName(GetType(JianKong1), j)
                GetActionName(i * 2 + j) = System.Enum.GetName(GetType(JianKong2), j)
                GetActionName(i * 3 + j) = System.Enum.GetName(GetType(JianKong3), j)
                GetActionName(i * 4 + j) = System.Enum.GetName(GetType(JianKong4), j)
                GetActionName(i * 5 + j) = System.Enum.GetName(GetType(JianKong5), j)
                GetActionName(i * 6 + j) = System.Enum.GetName(GetType(JianKong6), j)
                GetActionName(i * 7 + j) = System.Enum.GetName(GetType(JianKong7), j)
                GetActionName(i * 8 + j) = System.Enum.GetName(GetType(JianKong8), j)
                GetActionName(i * 9 + j) = System.Enum.GetName(GetType(JianKong9), j)
                GetActionName(i * 13 + j) = System.Enum.GetName(GetType(JianKong13), j)
                GetActionName(i * 14 + j) = System.Enum.GetName(GetType(JianKong14), j)
                GetActionName(i * 19 + j) = System.Enum.GetName(GetType(JianKong19), j)
                GetActionName(i * 20 + j) = System.Enum.GetName(GetType(JianKong20), j)
            Next
            ' 不显示 
            i = 32
            ' These writes must come after the loop, because they replace enum names in block
            ' 32–47 for sensors 1–4 and inputs 7–8. Each label is the stored string plus a suffix,
            ' or a fixed default when the string is empty. For example, an empty string at 593
            ' gives 传感器1高停机 at slot 32. IIf is a function that evaluates both arguments, so
            ' stringFromConfig runs twice per line whatever the test gives.
            GetActionName(i * 1 + 0) = IIf(stringFromConfig(593, 10, 1) = "", "传感器1高停机", stringFromConfig(593, 10, 1) & "高停机")
            GetActionName(i * 1 + 1) = IIf(stringFromConfig(593, 10, 1) = "", "传感器1低停机", stringFromConfig(593, 10, 1) & "低停机")
            ' In the Chinese set, sensor strings sit 15 apart: 593, 608, 623 and 638 for sensors
            ' 1–4. The same four offsets feed the open, high and low labels in block 80–95.
            GetActionName(i * 1 + 2) = IIf(stringFromConfig(608, 10, 1) = "", "传感器2高停机", stringFromConfig(608, 10, 1) & "高停机")
            GetActionName(i * 1 + 3) = IIf(stringFromConfig(608, 10, 1) = "", "传感器2低停机", stringFromConfig(608, 10, 1) & "低停机")
            GetActionName(i * 1 + 4) = IIf(stringFromConfig(623, 10, 1) = "", "传感器3高停机", stringFromConfig(623, 10, 1) & "高停机")
            GetActionName(i * 1 + 5) = IIf(stringFromConfig(623, 10, 1) = "", "传感器3低停机", stringFromConfig(623, 10, 1) & "低停机")
            GetActionName(i * 1 + 6) = IIf(stringFromConfig(638, 10, 1) = "", "传感器4高停机", stringFromConfig(638, 10, 1) & "高停机")
            GetActionName(i * 1 + 7) = IIf(stringFromConfig(638, 10, 1) = "", "传感器4低停机", stringFromConfig(638, 10, 1) & "低停机")

            ' Slots 40–43 and 46–47 are not overwritten here, so they keep whatever JianKong2
            ' supplied.
            GetActionName(i * 1 + 12) = IIf(stringFromConfig(653, 10, 1) = "", "输入口7停机", stringFromConfig(653, 10, 1) & "停机")
            GetActionName(i * 1 + 13) = IIf(stringFromConfig(668, 10, 1) = "", "输入口8停机", stringFromConfig(668, 10, 1) & "停机")
            ' 不显示end

            i = 48
            ' Block 48–63 overrides JianKong3. The input 1–6 shutdown labels use offsets 503 to
            ' 578 in steps of 15. The same offsets are reused for the input warnings at 102–107
            ' and the indications at 128–133.
            GetActionName(i * 1 + 0) = IIf(stringFromConfig(503, 10, 1) = "", "输入口1停机", stringFromConfig(503, 10, 1) & "停机")
            GetActionName(i * 1 + 1) = IIf(stringFromConfig(518, 10, 1) = "", "输入口2停机", stringFromConfig(518, 10, 1) & "停机")
            GetActionName(i * 1 + 2) = IIf(stringFromConfig(533, 10, 1) = "", "输入口3停机", stringFromConfig(533, 10, 1) & "停机")
            GetActionName(i * 1 + 3) = IIf(stringFromConfig(548, 10, 1) = "", "输入口4停机", stringFromConfig(548, 10, 1) & "停机")
            GetActionName(i * 1 + 4) = IIf(stringFromConfig(563, 10, 1) = "", "输入口5停机", stringFromConfig(563, 10, 1) & "停机")
            GetActionName(i * 1 + 5) = IIf(stringFromConfig(578, 10, 1) = "", "输入口6停机", stringFromConfig(578, 10, 1) & "停机")
            ' Slots 56–62 get fixed text written out of numeric order; each slot is written once,
            ' so the order has no effect. Slots 54, 55 and 63 keep the JianKong3 names.
            GetActionName(i * 1 + 8) = "安保紧急停机"
            GetActionName(i * 1 + 14) = "安保超速停机"
            GetActionName(i * 1 + 9) = "输入口1停机(安保)"
            GetActionName(i * 1 + 10) = "输入口2停机(安保)"
            GetActionName(i * 1 + 11) = "输入口3停机(安保)"
            GetActionName(i * 1 + 12) = "输入口4停机(安保)"
            GetActionName(i * 1 + 13) = "输入口5停机(安保)"

            i = 64 '保留
            ' Only slots 78 (64+14) and 74 (64+10) are replaced in block 64–79; the other fourteen
            ' keep their JianKong4 names.
            GetActionName(i * 1 + 14) = "机油压力低(ECU)"
            GetActionName(i * 1 + 10) = "VCM100-LORLEVO通信失败"

            i = 80
            ' Each sensor gets open, high and low in three consecutive slots, and every fourth
            ' slot (83, 87, 91, 95) is left to JianKong5. Sensor n therefore starts at 80 +
            ' 4*(n-1); for example, sensor 3 uses 88–90 with the string at offset 623.
            GetActionName(i * 1 + 0) = IIf(stringFromConfig(593, 10, 1) = "", "传感器1开路", stringFromConfig(593, 10, 1) & "开路")
            GetActionName(i * 1 + 1) = IIf(stringFromConfig(593, 10, 1) = "", "传感器1高", stringFromConfig(593, 10, 1) & "高")
            GetActionName(i * 1 + 2) = IIf(stringFromConfig(593, 10, 1) = "", "传感器1低", stringFromConfig(593, 10, 1) & "低")
            GetActionName(i * 1 + 4) = IIf(stringFromConfig(608, 10, 1) = "", "传感器2开路", stringFromConfig(608, 10, 1) & "开路")
            GetActionName(i * 1 + 5) = IIf(stringFromConfig(608, 10, 1) = "", "传感器2高", stringFromConfig(608, 10, 1) & "高")
            GetActionName(i * 1 + 6) = IIf(stringFromConfig(608, 10, 1) = "", "传感器2低", stringFromConfig(608, 10, 1) & "低")
            GetActionName(i * 1 + 8) = IIf(stringFromConfig(623, 10, 1) = "", "传感器3开路", stringFromConfig(623, 10, 1) & "开路")
            GetActionName(i * 1 + 9) = IIf(stringFromConfig(623, 10, 1) = "", "传感器3高", stringFromConfig(623, 10, 1) & "高")
            GetActionName(i * 1 + 10) = IIf(stringFromConfig(623, 10, 1) = "", "传感器3低", stringFromConfig(623, 10, 1) & "低")

            GetActionName(i * 1 + 12) = IIf(stringFromConfig(638, 10, 1) = "", "传感器4开路", stringFromConfig(638, 10, 1) & "开路")
            GetActionName(i * 1 + 13) = IIf(stringFromConfig(638, 10, 1) = "", "传感器4高", stringFromConfig(638, 10, 1) & "高")
            GetActionName(i * 1 + 14) = IIf(stringFromConfig(638, 10, 1) = "", "传感器4低", stringFromConfig(638, 10, 1) & "低")

            i = 96 '保留
            ' In block 96–111, slot 99 is the only one left to JianKong6. The input 1–6 warnings
            ' at 102–107 reuse the shutdown-block offsets 503–578 with the 警告 suffix.
            GetActionName(i * 1 + 0) = "水温高警告"
            GetActionName(i * 1 + 1) = "油温高警告"
            GetActionName(i * 1 + 2) = "油压低警告"

            GetActionName(i * 1 + 4) = "预热灯点亮"
            GetActionName(i * 1 + 5) = "油中有水"
            GetActionName(i * 1 + 6) = IIf(stringFromConfig(503, 10, 1) = "", "输入口1警告", stringFromConfig(503, 10, 1) & "警告")
            GetActionName(i * 1 + 7) = IIf(stringFromConfig(518, 10, 1) = "", "输入口2警告", stringFromConfig(518, 10, 1) & "警告")
            GetActionName(i * 1 + 8) = IIf(stringFromConfig(533, 10, 1) = "", "输入口3警告", stringFromConfig(533, 10, 1) & "警告")
            GetActionName(i * 1 + 9) = IIf(stringFromConfig(548, 10, 1) = "", "输入口4警告", stringFromConfig(548, 10, 1) & "警告")
            GetActionName(i * 1 + 10) = IIf(stringFromConfig(563, 10, 1) = "", "输入口5警告", stringFromConfig(563, 10, 1) & "警告")
            GetActionName(i * 1 + 11) = IIf(stringFromConfig(578, 10, 1) = "", "输入口6警告", stringFromConfig(578, 10, 1) & "警告")

            ' Slots 108–111 take fixed text that does not depend on any stored string.
            GetActionName(i * 1 + 12) = "ECU警告"
            GetActionName(i * 1 + 13) = "安保转速断线警告"
            GetActionName(i * 1 + 14) = "电源过压警告"
            GetActionName(i * 1 + 15) = "电源欠压警告"

            i = 128
            ' Inputs 1–8 get indication labels at 128–135, with inputs 7 and 8 reading offsets 653
            ' and 668. Slots 136–143 keep their JianKong8 names. HGM_Action_Init gives category 2
            ' to exactly this block.
            GetActionName(i * 1 + 0) = IIf(stringFromConfig(503, 10, 1) = "", "输入口1指示", stringFromConfig(503, 10, 1) & "指示")
            GetActionName(i * 1 + 1) = IIf(stringFromConfig(518, 10, 1) = "", "输入口2指示", stringFromConfig(518, 10, 1) & "指示")
            GetActionName(i * 1 + 2) = IIf(stringFromConfig(533, 10, 1) = "", "输入口3指示", stringFromConfig(533, 10, 1) & "指示")
            GetActionName(i * 1 + 3) = IIf(stringFromConfig(548, 10, 1) = "", "输入口4指示", stringFromConfig(548, 10, 1) & "指示")
            GetActionName(i * 1 + 4) = IIf(stringFromConfig(563, 10, 1) = "", "输入口5指示", stringFromConfig(563, 10, 1) & "指示")
            GetActionName(i * 1 + 5) = IIf(stringFromConfig(578, 10, 1) = "", "输入口6指示", stringFromConfig(578, 10, 1) & "指示")
            GetActionName(i * 1 + 6) = IIf(stringFromConfig(653, 10, 1) = "", "输入口7指示", stringFromConfig(653, 10, 1) & "指示")
            GetActionName(i * 1 + 7) = IIf(stringFromConfig(668, 10, 1) = "", "输入口8指示", stringFromConfig(668, 10, 1) & "指示")
            ' These five steps move i from 128 to 208 without writing anything. As a result,
            ' 144–159 keep their JianKong9 names and 160–207 stay Nothing in the Chinese set.
            i = i + 16 '保留
            i = i + 16 '保留
            i = i + 16 '保留
            i = i + 16 '保留
            i = i + 16 '保留

            i = 208
            ' Block 208–223 comes from JianKong13. The input 7 and 8 warnings at 208 and 209 use
            ' offsets 653 and 668, the same two slots the English set gives to inputs 7 and 8.
            GetActionName(i * 1 + 0) = IIf(stringFromConfig(653, 10, 1) = "", "输入口7警告", stringFromConfig(653, 10, 1) & "警告")
            GetActionName(i * 1 + 1) = IIf(stringFromConfig(668, 10, 1) = "", "输入口8警告", stringFromConfig(668, 10, 1) & "警告")
            ' Two steps take i to 240, a block the enum loop skips. Slots 241–244, 246 and 247 get
            ' 保留, while 240, 245 and 248–255 stay Nothing; 224–239 keep their JianKong14 names.
            i = i + 16 '保留
            i = i + 16 '保留
            GetActionName(i * 1 + 1) = "保留"
            GetActionName(i * 1 + 2) = "保留"
            GetActionName(i * 1 + 3) = "保留"
            GetActionName(i * 1 + 4) = "保留"
            GetActionName(i * 1 + 6) = "保留"
            GetActionName(i * 1 + 7) = "保留"


        ElseIf InitValue(1) = 1 Then
            ' The English set uses no enum names. Every label is literal or composed from the
            ' English strings, whose offsets are the Chinese ones plus 195. For example, input 1
            ' is at 698 instead of 503, and sensor 1 is at 788 instead of 593.
            GetActionName(0) = "Common Alarm"
            GetActionName(1) = "Common Shutdown"
            GetActionName(2) = "Common Warn"

            GetActionName(6) = "System In Storm Mode"
            GetActionName(8) = "System In Local Mode"
            GetActionName(9) = "System In Remote Mode"
            GetActionName(10) = "System In Override Mode"
            GetActionName(11) = "System In Self-Check Mode"
            GetActionName(12) = "System In Auto Mode"
            GetActionName(14) = "Normal Running"

            i = 16
            ' In block 16–31, slot 23 (16+7) is the only slot not written, so it stays Nothing.
            GetActionName(i * 1 + 0) = "Emergency Stop"
            GetActionName(i * 1 + 1) = "Over Speed Shutdown"
            GetActionName(i * 1 + 2) = "Under Speed Shutdown"
            GetActionName(i * 1 + 3) = "Loss Of Speed Shutdown"
            GetActionName(i * 1 + 4) = "ECU Shutdown"
            GetActionName(i * 1 + 5) = "ECU Com Fail Shutdown"
            GetActionName(i * 1 + 6) = "Remote Emergency Stop"

            GetActionName(i * 1 + 8) = "Water Temp High IN"
            GetActionName(i * 1 + 9) = "Oil Temp High IN"
            GetActionName(i * 1 + 10) = "Oil Pressure Low IN"
            GetActionName(i * 1 + 11) = "Water Temp High Shut."
            GetActionName(i * 1 + 12) = "Oil Temp High Shut."
            GetActionName(i * 1 + 13) = "Oil Pressure Low Shut."
            GetActionName(i * 1 + 14) = "RPU Sensor1 High Shutdown"
            GetActionName(i * 1 + 15) = "RPU Sensor1 Low Shutdown"

            ' From here i advances by 16 per block instead of being set directly. Adding or
            ' removing one of these steps shifts every later block, until i is set outright to
            ' 304.
            i = i + 16
            GetActionName(i * 1 + 0) = IIf(stringFromConfig(788, 10, 1) = "", "Sensor 1 High", stringFromConfig(788, 10, 1) & " High")
            GetActionName(i * 1 + 1) = IIf(stringFromConfig(788, 10, 1) = "", "Sensor 1 Low", stringFromConfig(788, 10, 1) & " Low")
            GetActionName(i * 1 + 2) = IIf(stringFromConfig(803, 10, 1) = "", "Sensor 2 High", stringFromConfig(803, 10, 1) & " High")
            GetActionName(i * 1 + 3) = IIf(stringFromConfig(803, 10, 1) = "", "Sensor 2 Low", stringFromConfig(803, 10, 1) & " Low")
            GetActionName(i * 1 + 4) = IIf(stringFromConfig(818, 10, 1) = "", "Sensor 3 High", stringFromConfig(818, 10, 1) & " High")
            GetActionName(i * 1 + 5) = IIf(stringFromConfig(818, 10, 1) = "", "Sensor 3 Low", stringFromConfig(818, 10, 1) & " Low")
            GetActionName(i * 1 + 6) = IIf(stringFromConfig(833, 10, 1) = "", "Sensor 4 High", stringFromConfig(833, 10, 1) & " High")
            GetActionName(i * 1 + 7) = IIf(stringFromConfig(833, 10, 1) = "", "Sensor 4 Low", stringFromConfig(833, 10, 1) & " Low")

            ' Slots 40–43 and 46–47 get the literal digit strings shown. Slots 44 and 45 use the
            ' input 7 and 8 labels with no suffix, where the Chinese set appends 停机.
            GetActionName(i * 1 + 8) = "3"
            GetActionName(i * 1 + 9) = "4"
            GetActionName(i * 1 + 10) = "5"
            GetActionName(i * 1 + 11) = "6"
            GetActionName(i * 1 + 12) = IIf(stringFromConfig(848, 10, 1) = "", "Input 7", stringFromConfig(848, 10, 1))
            GetActionName(i * 1 + 13) = IIf(stringFromConfig(863, 10, 1) = "", "Input 8", stringFromConfig(863, 10, 1))

            GetActionName(i * 1 + 14) = "9"
            GetActionName(i * 1 + 15) = "10"
            i = i + 16
            ' In block 48–63, inputs 1–6 show the bare stored label, or "Input n" when it is
            ' empty. Slots 54, 55 and 63 are also named here, whereas the Chinese branch leaves
            ' them to JianKong3.
            GetActionName(i * 1 + 0) = IIf(stringFromConfig(698, 10, 1) = "", "Input 1", stringFromConfig(698, 10, 1))
            GetActionName(i * 1 + 1) = IIf(stringFromConfig(713, 10, 1) = "", "Input 2", stringFromConfig(713, 10, 1))
            GetActionName(i * 1 + 2) = IIf(stringFromConfig(728, 10, 1) = "", "Input 3", stringFromConfig(728, 10, 1))

            GetActionName(i * 1 + 3) = IIf(stringFromConfig(743, 10, 1) = "", "Input 4", stringFromConfig(743, 10, 1))
            GetActionName(i * 1 + 4) = IIf(stringFromConfig(758, 10, 1) = "", "Input 5", stringFromConfig(758, 10, 1))
            GetActionName(i * 1 + 5) = IIf(stringFromConfig(773, 10, 1) = "", "Input 6", stringFromConfig(773, 10, 1))

            GetActionName(i * 1 + 6) = "RPU Sensor2 High Shutdown"
            GetActionName(i * 1 + 7) = "RPU Sensor2 Low Shutdown"
            GetActionName(i * 1 + 8) = "RPU Emergency Stop"
            GetActionName(i * 1 + 9) = "Input 1 Shutdown(RPU)"
            GetActionName(i * 1 + 10) = "Input 2 Shutdown(RPU)"
            GetActionName(i * 1 + 11) = "Input 3 Shutdown(RPU)"
            GetActionName(i * 1 + 12) = "Input 4 Shutdown(RPU)"
            GetActionName(i * 1 + 13) = "Input 5 Shutdown(RPU)"
            GetActionName(i * 1 + 14) = "RPU Over Speed Shutdown"
            GetActionName(i * 1 + 15) = "RPU EMSTOP BW Warn"

            i = i + 16
            ' Block 64–79 leaves 70, 71 and 77 as Nothing. Slots 74 and 78 carry the same two
            ' alarms as the two Chinese overrides in this block.
            GetActionName(i * 1 + 0) = "Over Speed Warn"
            GetActionName(i * 1 + 1) = "Under Speed Warn"
            GetActionName(i * 1 + 2) = "Loss Of Speed Warn"
            GetActionName(i * 1 + 3) = "Charge Alt fail"
            GetActionName(i * 1 + 4) = "Failed To Start"
            GetActionName(i * 1 + 5) = "Failed To Stop"
            GetActionName(i * 1 + 8) = "EEPROM Write Failure"
            GetActionName(i * 1 + 9) = "LORLEVORM Com Warn "
            GetActionName(i * 1 + 10) = "VCM100-LORLEVO Com Warn"
            GetActionName(i * 1 + 11) = "RPU560 Com Warn"
            GetActionName(i * 1 + 12) = "RPU EMSTOP BW Warn"
            GetActionName(i * 1 + 14) = "Oil Pressure Low(ECU)"
            GetActionName(i * 1 + 15) = "Fuel leak Warning"

            i = i + 16
            ' Block 80–95 follows the Chinese layout: sensor n has open, high and low at 80 +
            ' 4*(n-1), read from English offsets 788, 803, 818 and 833.
            GetActionName(i * 1 + 0) = IIf(stringFromConfig(788, 10, 1) = "", "Sensor 1 Open", stringFromConfig(788, 10, 1) & " Open")
            GetActionName(i * 1 + 1) = IIf(stringFromConfig(788, 10, 1) = "", "Sensor 1 High", stringFromConfig(788, 10, 1) & " High")
            GetActionName(i * 1 + 2) = IIf(stringFromConfig(788, 10, 1) = "", "Sensor 1 Low", stringFromConfig(788, 10, 1) & " Low")

            GetActionName(i * 1 + 4) = IIf(stringFromConfig(803, 10, 1) = "", "Sensor 2 Open", stringFromConfig(803, 10, 1) & " Open")
            GetActionName(i * 1 + 5) = IIf(stringFromConfig(803, 10, 1) = "", "Sensor 2 High", stringFromConfig(803, 10, 1) & " High")
            GetActionName(i * 1 + 6) = IIf(stringFromConfig(803, 10, 1) = "", "Sensor 2 Low", stringFromConfig(803, 10, 1) & " Low")

            GetActionName(i * 1 + 8) = IIf(stringFromConfig(818, 10, 1) = "", "Sensor 3 Open", stringFromConfig(818, 10, 1) & " Open")
            GetActionName(i * 1 + 9) = IIf(stringFromConfig(818, 10, 1) = "", "Sensor 3 High", stringFromConfig(818, 10, 1) & " High")
            GetActionName(i * 1 + 10) = IIf(stringFromConfig(818, 10, 1) = "", "Sensor 3 Low", stringFromConfig(818, 10, 1) & " Low")

            GetActionName(i * 1 + 12) = IIf(stringFromConfig(833, 10, 1) = "", "Sensor 4 Open", stringFromConfig(833, 10, 1) & " Open")
            GetActionName(i * 1 + 13) = IIf(stringFromConfig(833, 10, 1) = "", "Sensor 4 High", stringFromConfig(833, 10, 1) & " High")
            GetActionName(i * 1 + 14) = IIf(stringFromConfig(833, 10, 1) = "", "Sensor 4 Low", stringFromConfig(833, 10, 1) & " Low")

            i = i + 16 '保留
            ' With i at 96, slot 99 is the only gap. The input warnings at 102–107 show the bare
            ' label with no "Warn" suffix.
            GetActionName(i * 1 + 0) = "Water Temp High"
            GetActionName(i * 1 + 1) = "Oil Temp High"
            GetActionName(i * 1 + 2) = "Oil Pressure Low"

            GetActionName(i * 1 + 4) = "Wait To Start Lamp ON"
            GetActionName(i * 1 + 5) = "Water In Fuel Indicator"
            GetActionName(i * 1 + 6) = IIf(stringFromConfig(698, 10, 1) = "", "Input 1", stringFromConfig(698, 10, 1))
            GetActionName(i * 1 + 7) = IIf(stringFromConfig(713, 10, 1) = "", "Input 2", stringFromConfig(713, 10, 1))
            GetActionName(i * 1 + 8) = IIf(stringFromConfig(728, 10, 1) = "", "Input 3", stringFromConfig(728, 10, 1))
            GetActionName(i * 1 + 9) = IIf(stringFromConfig(743, 10, 1) = "", "Input 4", stringFromConfig(743, 10, 1))
            GetActionName(i * 1 + 10) = IIf(stringFromConfig(758, 10, 1) = "", "Input 5", stringFromConfig(758, 10, 1))
            GetActionName(i * 1 + 11) = IIf(stringFromConfig(773, 10, 1) = "", "Input 6", stringFromConfig(773, 10, 1))


            GetActionName(i * 1 + 12) = "ECU Warn"
            GetActionName(i * 1 + 13) = "SPEED BW Warn"
            GetActionName(i * 1 + 14) = "Power High Voltage"
            GetActionName(i * 1 + 15) = "Power Low Voltage"

            i = i + 16 '保留
            ' Block 112–127 names only 118–127, so 112–117 stay Nothing. The Chinese branch leaves
            ' this whole block to JianKong7.
            GetActionName(i * 1 + 6) = "RPU560 Input1 BW Warn"
            GetActionName(i * 1 + 7) = "RPU560 Input2 BW Warn"
            GetActionName(i * 1 + 8) = "RPU560 Input3 BW Warn"
            GetActionName(i * 1 + 9) = "RPU560 Input4 BW Warn"
            GetActionName(i * 1 + 10) = "RPU560 Input5 BW Warn"
            GetActionName(i * 1 + 11) = "RPU560 Fuel BW Warn"
            GetActionName(i * 1 + 12) = "RPU560 Stop BW Warn"
            GetActionName(i * 1 + 13) = "RPU560 Speed BW Warn"
            GetActionName(i * 1 + 14) = "RPU Power1 Fault"
            GetActionName(i * 1 + 15) = "RPU Power2 Fault"

            i = i + 16
            ' Block 128–143 puts input indications 1–8 at 128–135, the same slots as the Chinese
            ' 指示 labels.
            GetActionName(i * 1 + 0) = IIf(stringFromConfig(698, 10, 1) = "", "Input 1", stringFromConfig(698, 10, 1))
            GetActionName(i * 1 + 1) = IIf(stringFromConfig(713, 10, 1) = "", "Input 2", stringFromConfig(713, 10, 1))
            GetActionName(i * 1 + 2) = IIf(stringFromConfig(728, 10, 1) = "", "Input 3", stringFromConfig(728, 10, 1))
            GetActionName(i * 1 + 3) = IIf(stringFromConfig(743, 10, 1) = "", "Input 4", stringFromConfig(743, 10, 1))
            GetActionName(i * 1 + 4) = IIf(stringFromConfig(758, 10, 1) = "", "Input 5", stringFromConfig(758, 10, 1))
            GetActionName(i * 1 + 5) = IIf(stringFromConfig(773, 10, 1) = "", "Input 6", stringFromConfig(773, 10, 1))
            GetActionName(i * 1 + 6) = IIf(stringFromConfig(848, 10, 1) = "", "Input 7", stringFromConfig(848, 10, 1))
            GetActionName(i * 1 + 7) = IIf(stringFromConfig(863, 10, 1) = "", "Input 8", stringFromConfig(863, 10, 1))
            ' These five steps take i from 128 to 208. This leaves 144–207 as Nothing in the
            ' English set, whereas the Chinese set fills 144–159 from JianKong9.
            i = i + 16 '保留

            i = i + 16 '保留
            i = i + 16 '保留
            i = i + 16 '保留
            i = i + 16 '保留

            ' Block 208–223 gets input 7 and 8 at 208 and 209 and ECU1–ECU5 warnings at 214–223;
            ' slots 210–213 stay Nothing.
            GetActionName(i * 1 + 0) = IIf(stringFromConfig(848, 10, 1) = "", "Input 7", stringFromConfig(848, 10, 1))
            GetActionName(i * 1 + 1) = IIf(stringFromConfig(863, 10, 1) = "", "Input 8", stringFromConfig(863, 10, 1))
            GetActionName(i * 1 + 6) = "ECU1 Warn"
            GetActionName(i * 1 + 7) = "ECU1 Warn1"
            GetActionName(i * 1 + 8) = "ECU2 Warn"
            GetActionName(i * 1 + 9) = "ECU2 Warn1"
            GetActionName(i * 1 + 10) = "ECU3 Warn"
            GetActionName(i * 1 + 11) = "ECU3 Warn1"
            GetActionName(i * 1 + 12) = "ECU4 Warn"
            GetActionName(i * 1 + 13) = "ECU4 Warn1"
            GetActionName(i * 1 + 14) = "ECU5 Warn"
            GetActionName(i * 1 + 15) = "ECU5 Warn1"

            i = i + 16
            ' Block 224–239 continues with ECU6–ECU10 at 224–233, and 234–239 stay Nothing.
            GetActionName(i * 1 + 0) = "ECU6 Warn"
            GetActionName(i * 1 + 1) = "ECU6 Warn1"
            GetActionName(i * 1 + 2) = "ECU7 Warn"
            GetActionName(i * 1 + 3) = "ECU7 Warn1"
            GetActionName(i * 1 + 4) = "ECU8 Warn"
            GetActionName(i * 1 + 5) = "ECU8 Warn1"
            GetActionName(i * 1 + 6) = "ECU9 Warn"
            GetActionName(i * 1 + 7) = "ECU9 Warn1"
            GetActionName(i * 1 + 8) = "ECU10 Warn"
            GetActionName(i * 1 + 9) = "ECU10 Warn1"

            i = i + 16 '保留
            ' With i at 240, the Reserved pattern matches the Chinese 保留 slots (241–244, 246,
            ' 247).
            GetActionName(i * 1 + 1) = "Reserved"
            GetActionName(i * 1 + 2) = "Reserved"
            GetActionName(i * 1 + 3) = "Reserved"
            GetActionName(i * 1 + 4) = "Reserved"
            GetActionName(i * 1 + 6) = "Reserved"
            GetActionName(i * 1 + 7) = "Reserved"

            ' i is set outright here, so this block's position does not depend on the += 16 chain
            ' above, and 256–303 stay Nothing. Slots 304–319 hold trip labels and 320–335 the
            ' matching warnings.
            i = 304
            GetActionName(i * 1 + 0) = "Over Volt Trip"
            GetActionName(i * 1 + 1) = "Under Volt Trip"
            GetActionName(i * 1 + 2) = "Loss Of Phase Trip"
            GetActionName(i * 1 + 3) = "Phase Sequence Wrong"
            GetActionName(i * 1 + 4) = "Over Frequency Trip"
            GetActionName(i * 1 + 5) = "Under Frequency Trip"
            GetActionName(i * 1 + 6) = "Over Current"
            GetActionName(i * 1 + 7) = "Differential Trip"
            GetActionName(i * 1 + 8) = "Over Power Trip"
            GetActionName(i * 1 + 9) = "Reserved"
            GetActionName(i * 1 + 10) = "Reverse Power Trip"
            GetActionName(i * 1 + 11) = "Reserved"
            GetActionName(i * 1 + 12) = "Reserved"
            GetActionName(i * 1 + 13) = "Reserved"
            GetActionName(i * 1 + 14) = "Reserved"
            GetActionName(i * 1 + 15) = "Reserved"

            ' This is the last block. 320 + 15 = 335 is the array's upper bound, so any further
            ' block would need a larger ReDim both here and in HGM_Action_Init.
            i = 320
            GetActionName(i * 1 + 0) = "Over Volt Warn"
            GetActionName(i * 1 + 1) = "Under Volt Warn"
            GetActionName(i * 1 + 2) = "Reserved"
            GetActionName(i * 1 + 3) = "Reserved"
            GetActionName(i * 1 + 4) = "Over Frequency Warn"
            GetActionName(i * 1 + 5) = "Under Frequency Warn"
            GetActionName(i * 1 + 6) = "Differential Warn"
            GetActionName(i * 1 + 7) = "Over Current Warn"
            GetActionName(i * 1 + 8) = "Reserved"
            GetActionName(i * 1 + 9) = "Over Power Warn"
            GetActionName(i * 1 + 10) = "Reserved"
            GetActionName(i * 1 + 11) = "Reverse Power Warn"
            GetActionName(i * 1 + 12) = "Over Current Pre-alarm"
            GetActionName(i * 1 + 13) = "Reserved"
            GetActionName(i * 1 + 14) = "Reserved"
            GetActionName(i * 1 + 15) = "Reserved"



        End If

    End Sub
#End Region

#Region "设置功能名列表"
    ''' <summary>
    ''' Fills GetName with the label of each parameter slot 0–528: Chinese when InitValue(1) is 0,
    ''' English when it is 1, and all Nothing otherwise. The indices follow the layout
    ''' InitConfig_Init uses for defaults. For example, 439 is the language setting in both and 15
    ''' is the rated speed, so the label at index k matches the default at InitConfig(k).
    ''' </summary>
    Public Sub Fun_Name_init()
        Dim i As Integer = 0
        ' The upper bound 528 covers the last label name at 527 (516 + 6 + 5); 515 and 528 receive
        ' no label.
        ReDim GetName(528)

        If InitValue(1) = 0 Then
            i = 0
            GetName(i * 1 + 0) = "开机延时(s)"
            GetName(i * 1 + 1) = "停机延时(s)"
            GetName(i * 1 + 2) = "预热时间(s)"
            GetName(i * 1 + 3) = "起动时间(s)"
            GetName(i * 1 + 4) = "起动间隔时间(s)"
            GetName(i * 1 + 5) = "安全运行时间(s)"
            GetName(i * 1 + 6) = "开机怠速时间(s)"
            GetName(i * 1 + 7) = "高速暖机时间(s)"
            GetName(i * 1 + 8) = "高速散热时间(s)"
            GetName(i * 1 + 9) = "停机怠速时间(s)"
            GetName(i * 1 + 10) = "得电停机时间(s)"
            GetName(i * 1 + 11) = "机组停稳时间(s)"
            GetName(i * 1 + 12) = "起动按键确认时间(s)"
            GetName(i * 1 + 13) = "停机按键确认时间(s)"
            i = 14
            ' The engine block starts at 14. Slots 20–26 (14+6 to 14+12), 40–41 and 44–60 get no
            ' label, although InitConfig_Init gives them defaults.
            GetName(i * 1 + 0) = "发动机齿数"
            GetName(i * 1 + 1) = "额定转速(r/min)"
            GetName(i * 1 + 2) = "起动次数"
            GetName(i * 1 + 3) = "起动成功条件"
            GetName(i * 1 + 4) = "起动成功转速(r/min)"
            GetName(i * 1 + 5) = "起动成功油压(kPa)"

            GetName(i * 1 + 13) = "超速停机使能"
            GetName(i * 1 + 14) = "超速停机阈值百分比(%)"
            GetName(i * 1 + 15) = "超速停机延时值(s)"

            GetName(i * 1 + 16) = "超速警告使能"
            GetName(i * 1 + 17) = "超速警告阈值百分比(%)"
            GetName(i * 1 + 18) = "超速警告返回值百分比(%)"
            GetName(i * 1 + 19) = "超速警告延时值(s)"

            GetName(i * 1 + 20) = "速度信号丢失延时值(s)"
            GetName(i * 1 + 21) = "速度信号丢失动作"
            GetName(i * 1 + 22) = "充电失败警告阈值(V)"
            GetName(i * 1 + 23) = "电池额定电压(V)"
            GetName(i * 1 + 24) = "电池1过压警告阈值百分比(%)"
            GetName(i * 1 + 25) = "电池1欠压警告阈值百分比(%)"

            GetName(i * 1 + 28) = "水加热器关闭温度(°C)"
            GetName(i * 1 + 29) = "水加热器工作温度(°C)"

            ' Seven sensor blocks of 35 slots start at 61. Offsets 0–4 hold type, curve, warn
            ' speed, range and unit. Offsets 5–18 hold the upper and lower shutdown and warning
            ' limits, and only the warnings have a return value. Offsets 19–26 hold the eight X
            ' points and 27–34 the eight Y points. Sensor n starts at 61 + 35*(n-1), so sensor 7
            ' starts at 271 and ends at 305.
            i = 61
            For I1 As Integer = 1 To 7
                GetName(i * 1 + 0) = "可编程传感器" & I1 & "类型"
                GetName(i * 1 + 1) = "可编程传感器" & I1 & "曲线类型"
                GetName(i * 1 + 4) = "可编程传感器" & I1 & "显示单位"
                GetName(i * 1 + 2) = "可编程传感器" & I1 & "报警转速(%)"
                GetName(i * 1 + 3) = "可编程传感器" & I1 & "量程"

                GetName(i * 1 + 5) = "可编程传感器" & I1 & "上限停机值使能"
                GetName(i * 1 + 6) = "可编程传感器" & I1 & "上限停机值阈值(%)"
                GetName(i * 1 + 7) = "可编程传感器" & I1 & "上限停机值延时值(s)"

                GetName(i * 1 + 8) = "可编程传感器" & I1 & "下限停机值使能"
                GetName(i * 1 + 9) = "可编程传感器" & I1 & "下限停机值阈值(%)"
                GetName(i * 1 + 10) = "可编程传感器" & I1 & "下限停机值延时值(s)"

                GetName(i * 1 + 11) = "可编程传感器" & I1 & "上限警告值使能"
                GetName(i * 1 + 12) = "可编程传感器" & I1 & "上限警告值阈值(%)"
                GetName(i * 1 + 13) = "可编程传感器" & I1 & "上限警告值返回值(%)"
                GetName(i * 1 + 14) = "可编程传感器" & I1 & "上限警告延时值(s)"

                GetName(i * 1 + 15) = "可编程传感器" & I1 & "下限警告值使能"
                GetName(i * 1 + 16) = "可编程传感器" & I1 & "下限警告值阈值(%)"
                GetName(i * 1 + 17) = "可编程传感器" & I1 & "下限警告值返回值(%)"
                GetName(i * 1 + 18) = "可编程传感器" & I1 & "下限警告值延时值(s)"

                GetName(i * 1 + 19) = "可编程传感器" & I1 & "第1个点X电阻"
                GetName(i * 1 + 20) = "可编程传感器" & I1 & "第2个点X电阻"
                GetName(i * 1 + 21) = "可编程传感器" & I1 & "第3个点X电阻"
                GetName(i * 1 + 22) = "可编程传感器" & I1 & "第4个点X电阻"
                GetName(i * 1 + 23) = "可编程传感器" & I1 & "第5个点X电阻"
                GetName(i * 1 + 24) = "可编程传感器" & I1 & "第6个点X电阻"
                GetName(i * 1 + 25) = "可编程传感器" & I1 & "第7个点X电阻"
                GetName(i * 1 + 26) = "可编程传感器" & I1 & "第8个点X电阻"


                GetName(i * 1 + 27) = "可编程传感器" & I1 & "第1个点Y值"
                GetName(i * 1 + 28) = "可编程传感器" & I1 & "第2个点Y值"
                GetName(i * 1 + 29) = "可编程传感器" & I1 & "第3个点Y值"
                GetName(i * 1 + 30) = "可编程传感器" & I1 & "第4个点Y值"
                GetName(i * 1 + 31) = "可编程传感器" & I1 & "第5个点Y值"
                GetName(i * 1 + 32) = "可编程传感器" & I1 & "第6个点Y值"
                GetName(i * 1 + 33) = "可编程传感器" & I1 & "第7个点Y值"
                GetName(i * 1 + 34) = "可编程传感器" & I1 & "第8个点Y值"

                i = i + 35
            Next

            ' Ten digital-input blocks of 6 start at 306, and input n starts at 306 + 6*(n-1).
            ' Input 10 therefore occupies 360–365, and the outputs follow at 366.
            i = 306
            For I1 As Integer = 1 To 10
                GetName(i * 1 + 0) = "开关量输入口" & I1 & "设置"
                GetName(i * 1 + 1) = "开关量输入口" & I1 & "有效类型"
                GetName(i * 1 + 2) = "开关量输入口" & I1 & "有效范围"
                GetName(i * 1 + 3) = "开关量输入口" & I1 & "有效动作"
                GetName(i * 1 + 4) = "开关量输入口" & I1 & "输入延时(s)"

                GetName(i * 1 + 5) = "开关量输入口" & I1 & "断线检测"
                i = i + 6
            Next

            ' Twelve output blocks of 6 run from 366 to 437. Offset 5 of each block gets a single
            ' space as its label instead of a name.
            i = 366
            For I1 As Integer = 1 To 12
                GetName(i * 1 + 0) = "开关量输出口" & I1 & "设置"
                GetName(i * 1 + 1) = "开关量输出口" & I1 & "有效类型"
                GetName(i * 1 + 2) = "开关量输出口" & I1 & "有效时间段"
                GetName(i * 1 + 3) = "开关量输出口" & I1 & "延迟输出时间(s)"
                GetName(i * 1 + 4) = "开关量输出口" & I1 & "输出时间(s)"
                GetName(i * 1 + 5) = " "

                i = i + 6
            Next

            i = 438
            ' Module settings occupy 438–453. Slots 441, 443, 444 and 451–453 get no label here,
            ' even though InitConfig_Init gives them defaults.
            GetName(i * 1 + 0) = "模块地址"
            GetName(i * 1 + 1) = "语言选择"
            GetName(i * 1 + 2) = "口令设置"

            GetName(i * 1 + 4) = "HMC6000RM使能"
            GetName(i * 1 + 7) = "模块CAN波特率"
            GetName(i * 1 + 8) = "自检模式选择"
            GetName(i * 1 + 9) = "显示设置"
            GetName(i * 1 + 10) = "CAN TR输出"
            GetName(i * 1 + 11) = "RS485 TR输出"
            GetName(i * 1 + 12) = "VCM100-LORLEVO模块使能"

            ' Display block 454–502: offsets 0–22 are named settings. Offsets 23–48 get 保留
            ' followed by their own offset, so 保留23 is at index 477 and 保留48 at 502.
            i = 454
            ' 设置菜单->参数设置->输入设置
            GetName(i * 1 + 0) = "油温显示使能"
            GetName(i * 1 + 1) = "通道选择"
            GetName(i * 1 + 2) = "ECU信息智能显示"
            GetName(i * 1 + 3) = "机油温度"
            GetName(i * 1 + 4) = "燃油温度"
            GetName(i * 1 + 5) = "燃油压力"
            GetName(i * 1 + 6) = "进气口温度"
            GetName(i * 1 + 7) = "排气口温度"
            GetName(i * 1 + 8) = "涡轮压力"
            GetName(i * 1 + 9) = "冷却液压力"
            GetName(i * 1 + 10) = "冷却液位"
            GetName(i * 1 + 11) = "燃油消耗"
            GetName(i * 1 + 12) = "累计燃油消耗"
            GetName(i * 1 + 13) = "下垂转速"
            GetName(i * 1 + 14) = "调速上限值"
            GetName(i * 1 + 15) = "调速下限值"
            GetName(i * 1 + 16) = "调速速率"
            GetName(i * 1 + 17) = "扭矩百分比"
            GetName(i * 1 + 18) = "发动机运行时间"
            GetName(i * 1 + 19) = "发动机平均油耗"
            GetName(i * 1 + 20) = "进气温度"
            GetName(i * 1 + 21) = "油压显示使能"
            GetName(i * 1 + 22) = "通道选择1"
            GetName(i * 1 + 23) = "保留23"
            GetName(i * 1 + 24) = "保留24"
            GetName(i * 1 + 25) = "保留25"
            GetName(i * 1 + 26) = "保留26"
            GetName(i * 1 + 27) = "保留27"
            GetName(i * 1 + 28) = "保留28"
            GetName(i * 1 + 29) = "保留29"
            GetName(i * 1 + 30) = "保留30"
            GetName(i * 1 + 31) = "保留31"
            GetName(i * 1 + 32) = "保留32"
            GetName(i * 1 + 33) = "保留33"
            GetName(i * 1 + 34) = "保留34"
            GetName(i * 1 + 35) = "保留35"
            GetName(i * 1 + 36) = "保留36"
            GetName(i * 1 + 37) = "保留37"
            GetName(i * 1 + 38) = "保留38"
            GetName(i * 1 + 39) = "保留39"
            GetName(i * 1 + 40) = "保留40"
            GetName(i * 1 + 41) = "保留41"
            GetName(i * 1 + 42) = "保留42"
            GetName(i * 1 + 43) = "保留43"
            GetName(i * 1 + 44) = "保留44"
            GetName(i * 1 + 45) = "保留45"
            GetName(i * 1 + 46) = "保留46"
            GetName(i * 1 + 47) = "保留47"
            GetName(i * 1 + 48) = "保留48"

            ' Slots 503–508 name six input strings and 509–514 six sensor strings. Block 516
            ' repeats this for the EN strings at 516–527.
            i = 503
            For I1 As Integer = 0 To 5
                GetName(i + 0 + I1) = "HMC6000输入口" & I1 + 1 & "字符串CN"
            Next
            For I1 As Integer = 0 To 5
                GetName(i + 6 + I1) = "HMC6000传感器" & I1 + 1 & "字符串CN"
            Next
            i = 516
            For I1 As Integer = 0 To 5
                GetName(i + 0 + I1) = "HMC6000输入口" & I1 + 1 & "字符串EN"
            Next
            For I1 As Integer = 0 To 5
                GetName(i + 6 + I1) = "HMC6000传感器" & I1 + 1 & "字符串EN"
            Next
        ElseIf InitValue(1) = 1 Then
            ' The English set uses the same indices, except that 454–502 are not named at all, so
            ' those entries stay Nothing when InitValue(1) is 1.
            i = 0
            GetName(i * 1 + 0) = "Start Delay(s)"
            GetName(i * 1 + 1) = "Stop Delay(s)"
            GetName(i * 1 + 2) = "Pre-heating Delay(s)"
            GetName(i * 1 + 3) = "Crank Time(s)"
            GetName(i * 1 + 4) = "Crank Reset Time(s)"
            GetName(i * 1 + 5) = "Safe Time(s)"
            GetName(i * 1 + 6) = "Start Idle Time(s)"
            GetName(i * 1 + 7) = "Warm Up Time(s)"
            GetName(i * 1 + 8) = "Cool Time(s)"
            GetName(i * 1 + 9) = "Stop Idle Time(s)"
            GetName(i * 1 + 10) = "ETS Hold Time(s)"
            GetName(i * 1 + 11) = "Wait Stop Time(s)"
            GetName(i * 1 + 12) = "Start Key Time(s)"
            GetName(i * 1 + 13) = "Stop Key Time(s)"

            i = 14
            GetName(i * 1 + 0) = "Flywheel Teeth"
            GetName(i * 1 + 1) = "Rated Speed(r/min)"
            GetName(i * 1 + 2) = "Crank Num"
            GetName(i * 1 + 3) = "Disconnect Condition"
            GetName(i * 1 + 4) = "Disconnect Speed(%)"
            GetName(i * 1 + 5) = "Disconnect Oil Pressure(kPa)"

            GetName(i * 1 + 13) = "Over Speed Shutdown Enable"
            GetName(i * 1 + 14) = "Over Speed Shutdown SetVal(%)"
            GetName(i * 1 + 15) = "Over Speed Shutdown Delay(s)"

            GetName(i * 1 + 16) = "Over Speed Warn Enable"
            GetName(i * 1 + 17) = "Over Speed Warn SetVal(%)"
            GetName(i * 1 + 18) = "Over Speed Warn Return(%)"
            GetName(i * 1 + 19) = "Over Speed Warn Delay(s)"

            GetName(i * 1 + 20) = "Lost Speed(s)"
            GetName(i * 1 + 21) = "Lost Speed Act"
            GetName(i * 1 + 22) = "Charge Fail SetVal(%)"
            GetName(i * 1 + 23) = "Battery Rated Voltage(V)"
            GetName(i * 1 + 24) = "Bat1 Over Voltage Warn SetVal(%)"
            GetName(i * 1 + 25) = "Bat1 Under Voltage Warn SetVal(%)"

            GetName(i * 1 + 28) = "Temperature heat rest setval(°C)"
            GetName(i * 1 + 29) = "Temperature heat work setval(°C)"


            ' This is the same 35-slot sensor layout starting at 61; only the text differs.
            i = 61
            For I1 As Integer = 1 To 7
                GetName(i * 1 + 0) = "Config sensor " & I1 & " type"
                GetName(i * 1 + 1) = "Config sensor " & I1 & " curve type"
                GetName(i * 1 + 4) = "Config sensor " & I1 & " Unit"
                GetName(i * 1 + 2) = "Config sensor " & I1 & " warn speed(%)"
                GetName(i * 1 + 3) = "Config sensor " & I1 & " range"

                GetName(i * 1 + 5) = "Config sensor " & I1 & " upper limit shutdown enable"
                GetName(i * 1 + 6) = "Config sensor " & I1 & " upper limit shutdown setval(%)"
                GetName(i * 1 + 7) = "Config sensor " & I1 & " upper limit shutdown delay(s)"

                GetName(i * 1 + 8) = "Config sensor " & I1 & " lower limit shutdown enable"
                GetName(i * 1 + 9) = "Config sensor " & I1 & " lower limit shutdown setval(%)"
                GetName(i * 1 + 10) = "Config sensor " & I1 & " lower limit shutdown delay(s)"

                GetName(i * 1 + 11) = "Config sensor " & I1 & " upper limit warn enable"
                GetName(i * 1 + 12) = "Config sensor " & I1 & " upper limit warn setval(%)"
                GetName(i * 1 + 13) = "Config sensor " & I1 & " upper limit warn return(%)"
                GetName(i * 1 + 14) = "Config sensor " & I1 & " upper limit warn delay(s)"

                GetName(i * 1 + 15) = "Config sensor " & I1 & " lower limit warn enable"
                GetName(i * 1 + 16) = "Config sensor " & I1 & " lower limit warn setval(%)"
                GetName(i * 1 + 17) = "Config sensor " & I1 & " lower limit warn return(%)"
                GetName(i * 1 + 18) = "Config sensor " & I1 & " lower limit warn delay(s)"

                GetName(i * 1 + 19) = "Config sensor " & I1 & " X1 resistance"
                GetName(i * 1 + 20) = "Config sensor " & I1 & " X2 resistance"

                GetName(i * 1 + 21) = "Config sensor " & I1 & " X3 resistance"
                GetName(i * 1 + 22) = "Config sensor " & I1 & " X4 resistance"
                GetName(i * 1 + 23) = "Config sensor " & I1 & " X5 resistance"
                GetName(i * 1 + 24) = "Config sensor " & I1 & " X6 resistance"
                GetName(i * 1 + 25) = "Config sensor " & I1 & " X7 resistance"
                GetName(i * 1 + 26) = "Config sensor " & I1 & " X8 resistance"

                GetName(i * 1 + 27) = "Config sensor " & I1 & " Y1 resistance"
                GetName(i * 1 + 28) = "Config sensor " & I1 & " Y2 resistance"
                GetName(i * 1 + 29) = "Config sensor " & I1 & " Y3 resistance"
                GetName(i * 1 + 30) = "Config sensor " & I1 & " Y4 resistance"
                GetName(i * 1 + 31) = "Config sensor " & I1 & " Y5 resistance"
                GetName(i * 1 + 32) = "Config sensor " & I1 & " Y6 resistance"
                GetName(i * 1 + 33) = "Config sensor " & I1 & " Y7 resistance"
                GetName(i * 1 + 34) = "Config sensor " & I1 & " Y8 resistance"

                i = i + 35

            Next

            i = 306
            For I1 As Integer = 1 To 10
                GetName(i * 1 + 0) = "Input " & I1 & " Settings"
                GetName(i * 1 + 1) = "Input " & I1 & " valid type"
                GetName(i * 1 + 2) = "Input " & I1 & " valid range"
                GetName(i * 1 + 3) = "Input " & I1 & " valid act"
                GetName(i * 1 + 4) = "Input " & I1 & " input delay(s)"
                GetName(i * 1 + 5) = "Input " & I1 & " Open Check"
                i = i + 6
            Next

            i = 366 '366-437
            ' As in the Chinese set, offset 5 of each output gets a single space.
            For I1 As Integer = 1 To 12
                GetName(i * 1 + 0) = "Output " & I1 & " Settings"
                GetName(i * 1 + 1) = "Output " & I1 & " valid type"
                GetName(i * 1 + 2) = "Output " & I1 & " valid time"
                GetName(i * 1 + 3) = "Output " & I1 & " Delay output(s)"
                GetName(i * 1 + 4) = "Output " & I1 & " output time(s)"
                GetName(i * 1 + 5) = " "
                i = i + 6
            Next

            i = 438
            GetName(i * 1 + 0) = "Slave ID"
            GetName(i * 1 + 1) = "Language"
            GetName(i * 1 + 2) = "Password"
            GetName(i * 1 + 4) = "HMC6000RM Module Enable"

            GetName(i * 1 + 7) = "CAN Baud Rate"
            GetName(i * 1 + 8) = "Self-Check Mode Select"
            GetName(i * 1 + 9) = "Display Configuration"
            GetName(i * 1 + 10) = "CAN TR Output "
            GetName(i * 1 + 11) = "RS485 TR Output "

            GetName(i * 1 + 12) = "VCM100-LORLEVO Module Enable"

            ' Same indices, 503–514 and 516–527, as the Chinese set; only the text differs.
            i = 503
            For I1 As Integer = 0 To 5
                GetName(i + 0 + I1) = "HMC4100 Input " & I1 + 1 & " Label CN"
            Next
            For I1 As Integer = 0 To 5
                GetName(i + 6 + I1) = "HMC4100 Sensor " & I1 + 1 & " Label CN"
            Next
            i = 516
            For I1 As Integer = 0 To 5
                GetName(i + 0 + I1) = "HMC4100 Input " & I1 + 1 & " Label EN"
            Next
            For I1 As Integer = 0 To 5
                GetName(i + 6 + I1) = "HMC4100 Sensor " & I1 + 1 & " Label EN"
            Next


        End If
    End Sub
#End Region

#Region "默认参数"
    ''' <summary>
    ''' Rebuilds InitConfig with HMC6000_PYMAX default values laid out like GetName; unlike the
    ''' label routines, the numeric values do not depend on InitValue(1). Loops first write a shared
    ''' pattern for each repeated block (sensors, inputs, outputs), then direct writes override
    ''' single members, so the overrides must stay after their loops. It ends by clearing 195
    ''' entries at HMC6000_PYStrStart and writing the default label strings.
    ''' </summary>
    Public Sub InitConfig_Init()
        Dim i As Integer = 0
        ' Upper bound HMC6000_PYMAX - 1 gives exactly HMC6000_PYMAX slots. Every fixed index
        ' written below, up to 502, must stay under that bound, or the access throws
        ' IndexOutOfRangeException.
        ReDim InitConfig(HMC6000_PYMAX - 1)
        i = 0
        ' Timer defaults for 0–13 follow the GetName timer labels. For example, index 10 (得电停机时间 /
        ' ETS Hold Time) is 20.
        InitConfig(i * 1 + 0) = 1
        InitConfig(i * 1 + 1) = 1
        InitConfig(i * 1 + 2) = 0
        InitConfig(i * 1 + 3) = 8
        InitConfig(i * 1 + 4) = 10
        InitConfig(i * 1 + 5) = 10
        InitConfig(i * 1 + 6) = 0
        InitConfig(i * 1 + 7) = 10
        InitConfig(i * 1 + 8) = 10
        InitConfig(i * 1 + 9) = 0
        InitConfig(i * 1 + 10) = 20
        InitConfig(i * 1 + 11) = 0
        InitConfig(i * 1 + 12) = 2
        InitConfig(i * 1 + 13) = 2
        i = 14
        ' Per the labels at the same indices, 14 is the flywheel teeth count (118), 15 is the
        ' rated speed (1500) and 16 is the crank count (3).
        InitConfig(i * 1 + 0) = 118
        InitConfig(i * 1 + 1) = 1500
        InitConfig(i * 1 + 2) = 3
        InitConfig(i * 1 + 3) = 0
        InitConfig(i * 1 + 4) = 25
        InitConfig(i * 1 + 5) = 80
        InitConfig(i * 1 + 6) = 0
        InitConfig(i * 1 + 7) = 85
        InitConfig(i * 1 + 8) = 3
        InitConfig(i * 1 + 9) = 0
        InitConfig(i * 1 + 10) = 90
        InitConfig(i * 1 + 11) = 92
        InitConfig(i * 1 + 12) = 3
        ' Indices 27–29 enable over-speed shutdown at 115 with delay 1. Indices 30–33 enable the
        ' over-speed warning at 110 with a return value of 108, below its threshold, and delay 3.
        InitConfig(i * 1 + 13) = 1
        InitConfig(i * 1 + 14) = 115
        InitConfig(i * 1 + 15) = 1
        InitConfig(i * 1 + 16) = 1
        InitConfig(i * 1 + 17) = 110
        InitConfig(i * 1 + 18) = 108
        InitConfig(i * 1 + 19) = 3
        InitConfig(i * 1 + 20) = 3
        InitConfig(i * 1 + 21) = 1
        InitConfig(i * 1 + 22) = 160
        InitConfig(i * 1 + 23) = 240
        ' Indices 38 and 39 are the battery 1 over- and under-voltage values 125 and 75. Indices
        ' 40 and 41 repeat the same pair but have no GetName label.
        InitConfig(i * 1 + 24) = 125
        InitConfig(i * 1 + 25) = 75
        InitConfig(i * 1 + 26) = 125
        InitConfig(i * 1 + 27) = 75

        ' Indices 42 and 43 are the water-heater off and on temperatures, so the off point (42)
        ' sits above the on point (37). Indices 44–60 have defaults but no label.
        InitConfig(i * 1 + 28) = 42
        InitConfig(i * 1 + 29) = 37
        InitConfig(i * 1 + 30) = 0
        InitConfig(i * 1 + 31) = 300
        InitConfig(i * 1 + 32) = 300
        InitConfig(i * 1 + 33) = 700
        InitConfig(i * 1 + 34) = 10
        InitConfig(i * 1 + 35) = 1
        InitConfig(i * 1 + 36) = 115
        InitConfig(i * 1 + 37) = 1
        InitConfig(i * 1 + 38) = 0
        InitConfig(i * 1 + 39) = 1
        InitConfig(i * 1 + 40) = 1
        InitConfig(i * 1 + 41) = 1
        InitConfig(i * 1 + 42) = 0
        InitConfig(i * 1 + 43) = 1
        InitConfig(i * 1 + 44) = 0
        InitConfig(i * 1 + 45) = 0
        InitConfig(i * 1 + 46) = 0


        i = 61
        ' Sensors 1 and 2 (61–95 and 96–130) get the shared pattern: upper shutdown enabled at 98
        ' with delay 5, and upper warning enabled at 92 with return 88. X points run 10–80 in
        ' steps of 10, and every Y point is 10. After two passes i is 131, where sensor 3 starts.
        For I1 As Integer = 1 To 2
            InitConfig(i * 1 + 0) = 2
            InitConfig(i * 1 + 1) = 1
            InitConfig(i * 1 + 2) = 80
            InitConfig(i * 1 + 3) = 0
            InitConfig(i * 1 + 4) = 0

            InitConfig(i * 1 + 5) = 1
            InitConfig(i * 1 + 6) = 98
            InitConfig(i * 1 + 7) = 5
            InitConfig(i * 1 + 8) = 0
            InitConfig(i * 1 + 9) = 0

            InitConfig(i * 1 + 10) = 5
            InitConfig(i * 1 + 11) = 1
            InitConfig(i * 1 + 12) = 92
            InitConfig(i * 1 + 13) = 88
            InitConfig(i * 1 + 14) = 2
            InitConfig(i * 1 + 15) = 0
            InitConfig(i * 1 + 16) = 0
            InitConfig(i * 1 + 17) = 0
            InitConfig(i * 1 + 18) = 2
            InitConfig(i * 1 + 19) = 10
            InitConfig(i * 1 + 20) = 20
            InitConfig(i * 1 + 21) = 30
            InitConfig(i * 1 + 22) = 40
            InitConfig(i * 1 + 23) = 50
            InitConfig(i * 1 + 24) = 60
            InitConfig(i * 1 + 25) = 70
            InitConfig(i * 1 + 26) = 80
            InitConfig(i * 1 + 27) = 10
            InitConfig(i * 1 + 28) = 10
            InitConfig(i * 1 + 29) = 10
            InitConfig(i * 1 + 30) = 10
            InitConfig(i * 1 + 31) = 10
            InitConfig(i * 1 + 32) = 10
            InitConfig(i * 1 + 33) = 10
            InitConfig(i * 1 + 34) = 10
            i = i + 35
        Next



        ' Sensor 3 (131–165) is written by hand. Upper shutdown is off, lower shutdown is on at 95
        ' with delay 5, and the lower warning is on at 124 with return 138, above its threshold;
        ' its range at +3 is 1000. Its default strings at offsets 623 and 818 are 安保油压 and Oil
        ' Press.
        InitConfig(i * 1 + 0) = 1
        InitConfig(i * 1 + 1) = 1
        InitConfig(i * 1 + 2) = 80
        InitConfig(i * 1 + 3) = 1000
        InitConfig(i * 1 + 4) = 0
        InitConfig(i * 1 + 5) = 0
        InitConfig(i * 1 + 6) = 0
        InitConfig(i * 1 + 7) = 5
        InitConfig(i * 1 + 8) = 1
        InitConfig(i * 1 + 9) = 95
        InitConfig(i * 1 + 10) = 5
        InitConfig(i * 1 + 11) = 0
        InitConfig(i * 1 + 12) = 0
        InitConfig(i * 1 + 13) = 0
        InitConfig(i * 1 + 14) = 2
        InitConfig(i * 1 + 15) = 1

        InitConfig(i * 1 + 16) = 124

        InitConfig(i * 1 + 17) = 138
        InitConfig(i * 1 + 18) = 2
        InitConfig(i * 1 + 19) = 10
        InitConfig(i * 1 + 20) = 20
        InitConfig(i * 1 + 21) = 30
        InitConfig(i * 1 + 22) = 40
        InitConfig(i * 1 + 23) = 50
        InitConfig(i * 1 + 24) = 60
        InitConfig(i * 1 + 25) = 70
        InitConfig(i * 1 + 26) = 80

        InitConfig(i * 1 + 27) = 10
        InitConfig(i * 1 + 28) = 10
        InitConfig(i * 1 + 29) = 10
        InitConfig(i * 1 + 30) = 10
        InitConfig(i * 1 + 31) = 10
        InitConfig(i * 1 + 32) = 10
        InitConfig(i * 1 + 33) = 10
        InitConfig(i * 1 + 34) = 10
        i = i + 35
        ' Sensors 4–7 start at 166, 201, 236 and 271. I1 only counts passes, and i ends at 306,
        ' the first input slot. The values match sensors 1 and 2 except for a range of 1000 at +3.
        For I1 As Integer = 4 To 7
            InitConfig(i * 1 + 0) = 2
            InitConfig(i * 1 + 1) = 1
            InitConfig(i * 1 + 2) = 80
            InitConfig(i * 1 + 3) = 1000
            InitConfig(i * 1 + 4) = 0

            InitConfig(i * 1 + 5) = 1
            InitConfig(i * 1 + 6) = 98
            InitConfig(i * 1 + 7) = 5
            InitConfig(i * 1 + 8) = 0
            InitConfig(i * 1 + 9) = 0
            InitConfig(i * 1 + 10) = 5

            InitConfig(i * 1 + 11) = 1
            InitConfig(i * 1 + 12) = 92
            InitConfig(i * 1 + 13) = 88
            InitConfig(i * 1 + 14) = 2
            InitConfig(i * 1 + 15) = 0
            InitConfig(i * 1 + 16) = 0
            InitConfig(i * 1 + 17) = 0
            InitConfig(i * 1 + 18) = 2
            InitConfig(i * 1 + 19) = 10
            InitConfig(i * 1 + 20) = 20
            InitConfig(i * 1 + 21) = 30
            InitConfig(i * 1 + 22) = 40
            InitConfig(i * 1 + 23) = 50
            InitConfig(i * 1 + 24) = 60
            InitConfig(i * 1 + 25) = 70
            InitConfig(i * 1 + 26) = 80

            InitConfig(i * 1 + 27) = 10
            InitConfig(i * 1 + 28) = 10
            InitConfig(i * 1 + 29) = 10
            InitConfig(i * 1 + 30) = 10
            InitConfig(i * 1 + 31) = 10
            InitConfig(i * 1 + 32) = 10
            InitConfig(i * 1 + 33) = 10
            InitConfig(i * 1 + 34) = 10
            i = i + 35
        Next
        '初始参数设置
        i = 61
        ' These writes run after every sensor loop and replace type (+0) and curve (+1) in all
        ' seven blocks: types 2, 2, 1, 0, 0, 0, 0, all with curve 1. Sensors 4–7 therefore end
        ' with type 0, even though their loop wrote 2. For example, sensor 5's type sits at 61 +
        ' 140 = 201.
        InitConfig(i * 1 + 0 + 0) = 2
        InitConfig(i * 1 + 0 + 1) = 1
        InitConfig(i * 1 + 35 + 0) = 2
        InitConfig(i * 1 + 35 + 1) = 1
        InitConfig(i * 1 + 70 + 0) = 1
        InitConfig(i * 1 + 70 + 1) = 1
        InitConfig(i * 1 + 105 + 0) = 0
        InitConfig(i * 1 + 105 + 1) = 1
        InitConfig(i * 1 + 140 + 0) = 0
        InitConfig(i * 1 + 140 + 1) = 1
        InitConfig(i * 1 + 175 + 0) = 0
        InitConfig(i * 1 + 175 + 1) = 1
        InitConfig(i * 1 + 210 + 0) = 0
        InitConfig(i * 1 + 210 + 1) = 1

        i = 306
        ' Inputs 1–10 (306–365) get 0 in every field except an input delay of 20 at +4.
        For I1 As Integer = 1 To 10
            InitConfig(i * 1 + 0) = 0
            InitConfig(i * 1 + 1) = 0
            InitConfig(i * 1 + 2) = 0
            InitConfig(i * 1 + 3) = 0
            InitConfig(i * 1 + 4) = 20
            InitConfig(i * 1 + 5) = 0
            i = i + 6

        Next
        i = 306
        ' The setting code at offset 0 of each input is then overridden: input 2 (312) gets 11,
        ' input 9 (354) gets 23, input 10 (360) gets 11, and the others get 0.
        InitConfig(i * 1 + 0) = 0
        InitConfig(i * 1 + 6) = 11
        InitConfig(i * 1 + 12) = 0
        InitConfig(i * 1 + 18) = 0
        InitConfig(i * 1 + 24) = 0
        InitConfig(i * 1 + 30) = 0
        InitConfig(i * 1 + 36) = 0
        InitConfig(i * 1 + 42) = 0
        InitConfig(i * 1 + 48) = 23
        InitConfig(i * 1 + 54) = 11


        i = 366
        ' Outputs 1–12 (366–437) are zeroed first. Output 1 (366) then gets setting 7 and output 2
        ' (372) gets setting 8, outputs 3–7 are written 0 again, and outputs 8–12 keep the zeros
        ' from the loop.
        For I1 As Integer = 1 To 12
            InitConfig(i * 1 + 0) = 0
            InitConfig(i * 1 + 1) = 0
            InitConfig(i * 1 + 2) = 0
            InitConfig(i * 1 + 3) = 0
            InitConfig(i * 1 + 4) = 0
            InitConfig(i * 1 + 5) = 0
            i = i + 6
        Next
        i = 366
        InitConfig(i * 1 + 0 + 0) = 7
        InitConfig(i * 1 + 6 + 0) = 8
        InitConfig(i * 1 + 12 + 0) = 0
        InitConfig(i * 1 + 18 + 0) = 0
        InitConfig(i * 1 + 24 + 0) = 0
        InitConfig(i * 1 + 30 + 0) = 0
        InitConfig(i * 1 + 36 + 0) = 0


        i = 438
        ' Index 439 stores a language code, but AlarmName and Fun_Name_init pick their language
        ' from InitValue(1), not from this slot.
        InitConfig(i * 1 + 0) = 1   '1~63       '0~63
        InitConfig(i * 1 + 1) = 0              '语言选择（0：中文；1：英文）
        InitConfig(i * 1 + 2) = 318            '口令设置
        InitConfig(i * 1 + 3) = 5  '模块滤波   '0:关闭滤波；1~70
        InitConfig(i * 1 + 4) = 0  'HMC6000RM使能  0:关闭使能；1:开启使能
        InitConfig(i * 1 + 5) = 0  '位置传感器  0:关闭使能；1:开启使能
        InitConfig(i * 1 + 6) = 0  'CT电流互感器额定电流
        InitConfig(i * 1 + 7) = 1  '模块CAN波特率  0:250K;1:500K
        InitConfig(i * 1 + 8) = 0  '自检模式选择
        InitConfig(i * 1 + 9) = 0  '显示设置
        InitConfig(i * 1 + 10) = 0  'CAN TR输出
        InitConfig(i * 1 + 11) = 0  'RS485 TR输出
        InitConfig(i * 1 + 12) = 0  'VCM100-LORLEVO模块使能
        InitConfig(i * 1 + 13) = 0
        InitConfig(i * 1 + 14) = 0
        InitConfig(i * 1 + 15) = 0

        i = 454
        ' Display defaults for 454–476 are written one by one, for example 467–470 hold 30, 120,
        ' 80 and 10. The loop below zeroes 477–502, the slots GetName labels 保留23 to 保留48.
        InitConfig(i * 1 + 0) = 1   '油温显示使能
        InitConfig(i * 1 + 1) = 0    '通道选择
        InitConfig(i * 1 + 2) = 1    'ECU信息
        InitConfig(i * 1 + 3) = 1
        InitConfig(i * 1 + 4) = 1
        InitConfig(i * 1 + 5) = 1
        InitConfig(i * 1 + 6) = 1
        InitConfig(i * 1 + 7) = 1
        InitConfig(i * 1 + 8) = 1
        InitConfig(i * 1 + 9) = 1
        InitConfig(i * 1 + 10) = 1
        InitConfig(i * 1 + 11) = 1
        InitConfig(i * 1 + 12) = 1
        InitConfig(i * 1 + 13) = 30
        InitConfig(i * 1 + 14) = 120
        InitConfig(i * 1 + 15) = 80
        InitConfig(i * 1 + 16) = 10
        InitConfig(i * 1 + 17) = 1
        InitConfig(i * 1 + 18) = 1
        InitConfig(i * 1 + 19) = 1
        InitConfig(i * 1 + 20) = 1
        InitConfig(i * 1 + 21) = 1
        InitConfig(i * 1 + 22) = 0
        For I1 As Integer = 23 To 48
            InitConfig(i * 1 + I1) = 0
        Next

        ' Clears 195 entries starting at HMC6000_PYStrStart, so any position string2Config does
        ' not fill stays 0. The count 195 equals 698 − 503, the gap between the Chinese and
        ' English label offsets.
        i = HMC6000_PYStrStart
        For I1 As Integer = 0 To 194
            InitConfig(i + I1) = 0
        Next
        ' When ContorlSoftVer is 0, only one language's labels are written: Chinese when
        ' InitValue(1) is 0, English for any other value. This is an Else, not the = 1 test the
        ' label routines use. For any other ContorlSoftVer both sets are written.
        If ContorlSoftVer = 0 Then '普通老版本
            If InitValue(1) = 0 Then
                ' Labels sit 15 apart, each written with 10 as the last argument. AlarmName reads
                ' these same offsets with stringFromConfig(offset, 10, 1) and falls back to fixed
                ' text when the result is empty.
                string2Config(503, "可编程输入口1", 0, 10)
                string2Config(518, "可编程输入口2", 0, 10)
                string2Config(533, "可编程输入口3", 0, 10)
                string2Config(548, "可编程输入口4", 0, 10)
                string2Config(563, "可编程输入口5", 0, 10)
                string2Config(578, "可编程输入口6", 0, 10)
                string2Config(593, "传感器1", 0, 10)
                string2Config(608, "传感器2", 0, 10)
                string2Config(623, "安保油压", 0, 10)
                string2Config(638, "传感器4", 0, 10)
                string2Config(653, "可编程输入口7", 0, 10)
                string2Config(668, "可编程输入口8", 0, 10)
            Else
                string2Config(698, "AUX. INPUT1", 0, 10)
                string2Config(713, "AUX. INPUT2", 0, 10)
                string2Config(728, "AUX. INPUT3", 0, 10)
                string2Config(743, "AUX. INPUT4", 0, 10)
                string2Config(758, "AUX. INPUT5", 0, 10)
                string2Config(773, "AUX. INPUT6", 0, 10)
                string2Config(788, "Sensor1", 0, 10)
                string2Config(803, "Sensor2", 0, 10)
                string2Config(818, "Oil Press.", 0, 10)
                string2Config(833, "Sensor4", 0, 10)
                string2Config(848, "AUX. INPUT7", 0, 10)
                string2Config(863, "AUX. INPUT8", 0, 10)
            End If
        Else

            ' Both sets are written here, Chinese at 503–668 and English at 698–863, using the
            ' same offsets as the single-language branch.
            string2Config(503, "可编程输入口1", 0, 10)
            string2Config(518, "可编程输入口2", 0, 10)
            string2Config(533, "可编程输入口3", 0, 10)
            string2Config(548, "可编程输入口4", 0, 10)
            string2Config(563, "可编程输入口5", 0, 10)
            string2Config(578, "可编程输入口6", 0, 10)
            string2Config(593, "传感器1", 0, 10)
            string2Config(608, "传感器2", 0, 10)
            string2Config(623, "安保油压", 0, 10)
            string2Config(638, "传感器4", 0, 10)
            string2Config(653, "可编程输入口7", 0, 10)
            string2Config(668, "可编程输入口8", 0, 10)

            string2Config(698, "AUX. INPUT1", 0, 10)
            string2Config(713, "AUX. INPUT2", 0, 10)
            string2Config(728, "AUX. INPUT3", 0, 10)
            string2Config(743, "AUX. INPUT4", 0, 10)
            string2Config(758, "AUX. INPUT5", 0, 10)
            string2Config(773, "AUX. INPUT6", 0, 10)
            string2Config(788, "Sensor1", 0, 10)
            string2Config(803, "Sensor2", 0, 10)
            string2Config(818, "Oil Press.", 0, 10)
            string2Config(833, "Sensor4", 0, 10)
            string2Config(848, "AUX. INPUT7", 0, 10)
            string2Config(863, "AUX. INPUT8", 0, 10)
        End If

    End Sub
#End Region

#Region "设置动作类型"
    ''' <summary>
    ''' Assigns a category code to each alarm slot, indexed 0–335 like GetActionName. Slots 16–63
    ''' get 0, which covers the Chinese 停机 overrides and the English shutdown labels. Slots 64–127,
    ''' 208–255 and 304–335 get 1, and the input indication slots 128–143 get 2. Slots 0–15, 144–207
    ''' and 256–303 are never assigned and keep the value ReDim gives them.
    ''' </summary>
    Public Sub HGM_Action_Init()
        ' Fresh array without Preserve; its upper bound must match GetActionName's 335 so every
        ' alarm slot has a type.
        ReDim ActionType(335)
        Dim i As Integer = 0
        ' The loop reuses i as its control variable. The bounds are inclusive, so 16 To 63 covers
        ' exactly three 16-slot blocks.
        For i = 16 To 63
            ActionType(i) = 0
        Next
        For i = 64 To 127
            ActionType(i) = 1
        Next
        For i = 128 To 143
            ActionType(i) = 2
        Next
        ' Slots 208–255 span three blocks: the JianKong13 slots, the JianKong14 slots and the
        ' 保留/Reserved slots at 240–255.
        For i = 208 To 255
            ActionType(i) = 1
        Next
        ' Slots 304–335 cover the last two blocks, the trips and their warnings, and end at the
        ' upper bound 335.
        For i = 304 To 335
            ActionType(i) = 1
        Next
    End Sub
#End Region
End Module
