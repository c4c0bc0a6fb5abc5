' Builds cable rating and R/X lookup tables from text tables embedded as string constants, and
' registers the matching cable descriptions. load_KSA_Velsania_Tables strips a suffix from a table
' code, fetches the text through getData, and parses it with ParseRows into VelsaniaRow objects.
' One of three column arrays then feeds each method key into an _A and a _B table through
' load_data_tables17, and a _B_DC dictionary is built as well. load_cables_KSA_Velsania adds one
' Hashtable per cable through AddCable, whose table names point at those tables. SetArmour copies
' armour data from cables that must already be in the same collection, and the closing SetRun70
' calls link cable pairs by index.
Imports System.Collections.Generic

Module load_data_ksa_velsania

    ''' <summary>
    ''' getData names, the column-set choice and the table names in load_cables_KSA_Velsania all
    ''' start with this prefix, so changing it affects all of them together.
    ''' </summary>
    Private Const TablePrefix = "KSA_ALF_"

    ''' <summary>
    ''' One parsed text line: Size, R and X come from the first three numbers and Ratings from the
    ''' rest, so a single-core or wire line yields seven ratings and a multicore line six.
    ''' </summary>
    Private Class VelsaniaRow
        Public Size As Double
        Public R As Double
        Public X As Double
        ''' <summary>
        ''' Indexed by the second item of the column tuples; a "-" in the text is stored as 0, which
        ''' load_KSA_Velsania_Tables filters out so that size gets no entry for that column.
        ''' </summary>
        Public Ratings() As Double
    End Class

#Region "Single-core 70°C PVC non-armoured (PVC-70/S)"

    ''' <summary>
    ''' Each line reads size, R, X, then rating columns 0 to 6, and SingleColumns reads columns 0,
    ''' 2, 4, 5 and 6 of them. Example: the 1.5 line gives Size 1.5, R 14.4777, X 0.178 and Ratings
    ''' {22, 22, 16, 18, 17, 17, 23}.
    ''' </summary>
    Private Const S_PVC_CU As String = _
    "
1.5 14.4777 0.178 22 22 16 18 17 17 23
2.5 8.8661 0.164 29 29 21 24 23 23 30
4 5.5159 0.157 37 37 28 31 30 31 40
6 3.6853 0.147 46 46 34 39 38 39 50
10 2.1897 0.139 61 61 46 51 52 53 68
16 1.3762 0.130 79 79 60 66 69 70 90
25 0.8702 0.125 101 101 78 86 92 94 119
35 0.6274 0.119 121 121 94 104 113 116 147
50 0.4637 0.113 143 143 114 124 138 142 178
70 0.3217 0.108 175 175 141 152 175 180 225
95 0.2324 0.106 209 209 172 185 216 223 276
120 0.1850 0.103 236 237 197 211 251 258 320
150 0.1508 0.102 265 266 224 238 289 298 367
185 0.1216 0.101 300 300 256 272 335 345 423
240 0.0942 0.100 346 346 300 318 398 410 502
300 0.0769 0.098 389 389 341 362 460 474 581
400 0.0625 0.097 437 437 389 409 532 548 674
500 0.0515 0.095 490 490 442 473 614 632 785
630 0.0433 0.093 544 548 496 537 700 722 910
800 0.0374 0.092 596 596 549 600 787 812 1042
1000 0.0333 0.089 652 655 608 680 909 941 1229
"

    ''' <summary>
    ''' Starts at size 10, so the Al cable built on this table offers nothing smaller in any method
    ''' or in its DC table.
    ''' </summary>
    Private Const S_PVC_AL As String = _
    "
10 3.7007 0.139 48 49 36 41 41 42 54
16 2.2950 0.130 61 61 46 51 53 55 70
25 1.4420 0.125 78 78 61 67 71 73 93
35 1.0432 0.119 94 94 73 80 88 90 114
50 0.7706 0.113 111 111 88 96 107 110 138
70 0.5329 0.108 136 136 110 118 136 140 174
95 0.3854 0.106 162 163 133 143 168 173 214
120 0.3052 0.103 184 185 153 164 195 201 249
150 0.2490 0.102 206 207 174 185 225 232 285
185 0.1989 0.101 235 234 200 212 262 270 329
240 0.1527 0.100 272 272 235 248 313 322 392
300 0.1233 0.098 307 307 270 283 363 375 454
400 0.0975 0.097 350 350 311 327 426 439 531
500 0.0779 0.095 398 399 359 378 499 514 625
630 0.0630 0.093 451 451 411 435 580 598 733
800 0.0524 0.091 503 503 464 494 665 686 852
1000 0.0450 0.089 561 563 523 569 782 809 1022
"

#End Region

#Region "Single-core 90°C XLPE non-armoured (XLPE-90/S)"

    ''' <summary>
    ''' This is the only single-core XLPE non-armoured table among getData's names; the copper BS
    ''' 7889 single-core XLPE cable points at a differently named table instead.
    ''' </summary>
    Private Const S_XLPE_AL As String = _
    "
10 3.9489 0.134 60 60 45 50 54 55 72
16 2.4489 0.125 75 75 57 63 70 72 94
25 1.5387 0.121 96 96 75 83 94 97 125
35 1.1131 0.115 116 116 90 99 116 120 153
50 0.8222 0.108 136 136 109 118 142 146 186
70 0.5686 0.104 166 167 135 146 181 186 236
95 0.4112 0.102 199 199 164 176 224 230 290
120 0.3255 0.100 226 227 189 202 261 269 337
150 0.2656 0.099 254 254 215 229 301 311 387
185 0.2121 0.098 288 288 247 261 351 362 449
240 0.1627 0.096 333 335 291 307 421 434 536
300 0.1314 0.094 378 378 333 350 489 505 622
400 0.1038 0.094 430 431 385 404 575 594 730
500 0.0828 0.092 490 492 445 468 676 699 861
630 0.0666 0.092 557 556 511 539 789 815 1008
800 0.0551 0.091 622 623 579 614 907 938 1171
1000 0.0471 0.088 692 693 657 702 1058 1094 1386
"

#End Region

#Region "Single-core 70°C PVC aluminium wire armoured (AWAPVC70/S)"

    ''' <summary>
    ''' Armoured single-core tables begin at size 50, and SetArmour builds armour sections only for
    ''' the sizes listed here, so this first row bounds the sizes the armoured cable can use.
    ''' </summary>
    Private Const S_PVC_AWA_CU As String = _
        "
50 0.4635 0.140 146 145 123 132 153 155 185
70 0.3214 0.133 177 176 151 161 190 193 229
95 0.2320 0.128 209 208 181 189 232 233 272
120 0.1844 0.125 236 233 205 212 266 265 307
150 0.1501 0.121 263 259 229 234 302 299 340
185 0.1208 0.118 293 287 258 258 345 337 379
240 0.0933 0.115 333 324 296 287 402 386 425
300 0.0757 0.114 363 349 325 303 452 422 454
400 0.0611 0.112 397 380 360 326 508 464 493
500 0.0499 0.109 432 410 395 348 568 507 535
630 0.0415 0.106 465 438 429 368 627 547 574
800 0.0352 0.105 477 452 444 382 664 572 613
1000 0.0312 0.101 503 476 475 408 729 623 678
"

    Private Const S_PVC_AWA_AL As String = _
        "
50 0.7704 0.140 113 113 96 104 119 121 146
70 0.5327 0.133 138 138 118 126 149 151 181
95 0.3851 0.128 164 163 141 150 181 184 217
120 0.3048 0.125 185 184 161 169 209 211 247
150 0.2486 0.121 207 205 181 188 238 238 277
185 0.1984 0.118 233 230 205 210 273 272 312
240 0.1521 0.115 267 262 237 239 321 316 357
300 0.1225 0.114 296 288 265 258 367 353 390
400 0.0966 0.112 330 320 299 283 420 397 432
500 0.0768 0.109 367 353 335 309 479 444 478
630 0.0617 0.106 403 385 372 334 541 490 523
800 0.0506 0.105 426 408 397 353 589 525 569
1000 0.0431 0.101 458 438 432 383 660 581 637
"

#End Region

#Region "Single-core 90°C XLPE aluminium wire armoured (AWAXLPE90/S)"

    ''' <summary>
    ''' Two cable entries in load_cables_KSA_Velsania use this table (the plain and the BS 5467
    ''' copper armoured XLPE cables), so an edit here changes both.
    ''' </summary>
    Private Const S_XLPE_AWA_CU As String = _
        "
50 0.4939 0.137 178 178 152 163 202 206 249
70 0.3424 0.130 217 215 189 198 253 257 307
95 0.2471 0.125 257 255 223 234 308 310 366
120 0.1964 0.122 290 287 253 263 354 354 413
150 0.1598 0.118 323 318 284 291 403 400 461
185 0.1286 0.116 361 354 320 322 461 453 512
240 0.0991 0.113 411 401 367 360 539 521 579
300 0.0805 0.109 456 440 410 391 612 583 637
400 0.0647 0.110 494 472 450 410 685 628 672
500 0.0527 0.107 539 511 497 439 770 691 729
630 0.0436 0.104 582 547 541 465 854 749 783
800 0.0367 0.105 599 565 564 481 908 781 829
1000 0.0324 0.100 629 595 601 513 996 849 915
"

    Private Const S_XLPE_AWA_AL As String = _
        "
50 0.8221 0.137 139 139 118 128 157 161 195
70 0.5684 0.130 169 169 145 156 197 201 242
95 0.4109 0.125 201 200 174 185 240 244 292
120 0.3252 0.122 228 226 198 209 278 281 332
150 0.2651 0.118 254 252 223 232 317 319 373
185 0.2116 0.116 286 282 253 260 365 364 421
240 0.1621 0.113 328 323 293 297 430 425 483
300 0.1306 0.109 368 359 330 328 492 481 539
400 0.1028 0.110 408 395 372 354 564 536 587
500 0.0816 0.107 455 437 418 387 647 602 650
630 0.0653 0.104 501 478 466 421 733 668 711
800 0.0533 0.104 531 507 500 443 802 714 767
1000 0.0452 0.100 570 545 545 480 898 789 858
"

#End Region

#Region "Cu/PVC 450/750V/Singlecore"

    ''' <summary>
    ''' A "-" becomes a 0 rating and is filtered out per column, so each method key lists only sizes
    ''' that carry a number. Example: column 1 (WireColumns key "B/1/1") has values for 1.5 to 120
    ''' only, column 0 ("A/1/1") runs from 1.5 to 300, and columns 2 to 6 run from 25 to 630.
    ''' </summary>
    Private Const S_BW_CU As String = _
    "
1.5 14.4777 0.178 13 15 - - - - -
2.5 8.8661 0.164 17 21 - - - - -
4 5.5159 0.157 23 28 - - - - -
6 3.6853 0.147 30 36 - - - - -
10 2.1898 0.139 40 50 - - - - -
16 1.3763 0.130 53 66 - - - - -
25 0.8703 0.125 70 88 114 96 127 99 113
35 0.6276 0.119 86 109 141 119 157 124 141
50 0.4639 0.113 103 131 170 145 190 151 171
70 0.3220 0.108 131 167 218 188 244 196 221
95 0.2328 0.106 158 202 264 230 297 239 270
120 0.1856 0.103 183 234 306 268 344 279 315
150 0.1514 0.102 209 - 353 310 397 323 364
185 0.1224 0.101 237 - 403 356 453 371 417
240 0.0952 0.100 279 - 475 422 535 441 495
300 0.0780 0.098 319 - 547 488 617 510 573
400 0.0638 0.097 - - 656 570 741 599 691
500 0.0531 0.095 - - 755 651 854 686 800
630 0.0450 0.093 - - 874 743 990 787 930
"

    ''' <summary>
    ''' X values and rating columns match S_BW_CU size for size, while R differs and the rows stop
    ''' at 240, so the flexible cable differs only in the R handed to AddVdOther, in its DC table
    ''' and in its size range.
    ''' </summary>
    Private Const S_BW_CU_FLEX As String = _
    "
1.5 15.9135 0.178 13 15 - - - - -
2.5 9.5481 0.164 17 21 - - - - -
4 5.9227 0.157 23 28 - - - - -
6 3.9485 0.147 30 36 - - - - -
10 2.2855 0.139 40 50 - - - - -
16 1.4480 0.130 53 66 - - - - -
25 0.9337 0.125 70 88 114 96 127 99 113
35 0.6635 0.119 86 109 141 119 157 124 141
50 0.4628 0.113 103 131 170 145 190 151 171
70 0.3269 0.108 131 167 218 188 244 196 221
95 0.2484 0.106 158 202 264 230 297 239 270
120 0.1952 0.103 183 234 306 268 344 279 315
150 0.1575 0.102 209 - 353 310 397 323 364
185 0.1306 0.101 237 - 403 356 453 371 417
240 0.1008 0.100 279 - 475 422 535 441 495
"

#End Region

#Region "Multicore 70°C PVC non-armoured (PVC-70/M)"

    ''' <summary>
    ''' Multicore lines carry six rating columns (indices 0 to 5), which is why MultiColumns may not
    ''' name an index above 5; from size 50 up, columns 0 to 2 are dashes, so the keys reading those
    ''' columns stop at 35.
    ''' </summary>
    Private Const M_PVC_CU As String = _
    "
1.5 14.4777 0.132 27 19 21 23 15 18
2.5 8.8661 0.123 36 24 28 29 20 23
4 5.5159 0.123 47 32 38 38 26 32
6 3.6853 0.116 58 40 48 48 33 40
10 2.1898 0.111 76 53 65 63 43 55
16 1.3763 0.105 98 70 86 81 57 72
25 0.8703 0.104 127 92 116 105 75 98
35 0.6276 0.101 152 111 142 117 85 107
50 0.4639 0.097 - - - 139 103 131
70 0.3220 0.094 - - - 170 128 166
95 0.2328 0.094 - - - 204 156 204
120 0.1856 0.091 - - - 231 178 235
150 0.1514 0.091 - - - 259 203 270
185 0.1224 0.091 - - - 292 232 311
240 0.0952 0.090 - - - 338 272 370
300 0.0780 0.089 - - - 381 310 426
400 0.0638 0.089 - - - 431 357 495
500 0.0531 0.088 - - - 484 405 568
"

    Private Const M_PVC_AL As String = _
    "
10 3.7007 0.111 59 41 50 48 33 42
16 2.2950 0.105 76 54 66 63 44 56
25 1.4421 0.106 99 71 90 81 58 76
35 1.0433 0.101 118 86 110 90 66 83
50 0.7707 0.097 - - - 108 80 102
70 0.5331 0.094 - - - 132 99 129
95 0.3856 0.094 - - - 158 121 159
120 0.3055 0.091 - - - 180 138 183
150 0.2494 0.091 - - - 202 158 210
185 0.1994 0.091 - - - 229 181 243
240 0.1533 0.090 - - - 265 214 290
300 0.1240 0.090 - - - 300 244 336
400 0.0984 0.089 - - - 344 285 396
500 0.0789 0.088 - - - 392 328 460
"

#End Region

#Region "Multicore 90°C XLPE non-armoured (XLPE-90/M)"

    Private Const M_XLPE_AL As String = _
    "
10 3.9490 0.103 70 49 63 58 41 53
16 2.4490 0.098 91 64 85 75 54 72
25 1.5388 0.099 118 85 116 98 71 98
35 1.1133 0.096 142 103 142 111 82 109
50 0.8224 0.092 - - - 133 99 134
70 0.5688 0.090 - - - 163 123 171
95 0.4115 0.088 - - - 195 150 210
120 0.3259 0.087 - - - 222 173 246
150 0.2660 0.088 - - - 248 196 280
185 0.2126 0.088 - - - 282 225 325
240 0.1634 0.087 - - - 327 265 388
300 0.1321 0.086 - - - 370 304 449
400 0.1047 0.085 - - - 424 354 530
500 0.0838 0.085 - - - 484 408 618
"

#End Region

#Region "Multicore 70°C PVC steel tape armoured (PVC-70/M/St)"

    ''' <summary>
    ''' The size 4 row has dashes in columns 0 to 2, so size 4 appears only under the keys reading
    ''' columns 3 to 5 ("23/2/3", "24/2/3" and "1/2/3"). The DC table still gets an entry for it,
    ''' because that table is built from every row.
    ''' </summary>
    Private Const M_PVC_STA_CU As String = _
    "
4 5.5159 0.123 - - - 37 27 32
6 3.6853 0.116 56 41 49 46 33 41
10 2.1898 0.111 74 54 65 61 44 55
16 1.3763 0.105 95 71 86 79 58 72
25 0.8703 0.104 123 93 115 102 75 97
35 0.6276 0.101 147 112 140 114 86 106
50 0.4639 0.097 - - - 135 103 130
70 0.3220 0.094 - - - 165 128 162
95 0.2328 0.094 - - - 199 157 202
120 0.1856 0.091 - - - 225 178 231
150 0.1514 0.091 - - - 252 203 264
185 0.1224 0.091 - - - 284 231 303
240 0.0952 0.090 - - - 327 270 356
300 0.0780 0.089 - - - 366 305 407
400 0.0638 0.089 - - - 414 350 471
500 0.0531 0.088 - - - 462 394 535
"

    Private Const M_PVC_STA_AL As String = _
    "
10 3.7007 0.111 57 42 50 47 34 42
16 2.2950 0.105 74 55 67 61 45 56
25 1.4421 0.106 96 72 89 79 59 75
35 1.0433 0.101 114 87 109 88 66 82
50 0.7707 0.097 - - - 105 80 101
70 0.5331 0.094 - - - 128 100 126
95 0.3856 0.094 - - - 155 122 157
120 0.3055 0.091 - - - 175 139 180
150 0.2494 0.091 - - - 196 158 206
185 0.1994 0.091 - - - 222 181 237
240 0.1533 0.090 - - - 257 212 281
300 0.1240 0.090 - - - 290 242 323
400 0.0984 0.089 - - - 333 281 378
500 0.0789 0.088 - - - 377 322 436
"

#End Region

#Region "Multicore 70°C PVC steel wire armoured (PVC-70/M/Wa)"

    Private Const M_PVC_SWA_CU As String = _
    "
1.5 14.4777 0.132 27 20 23 22 16 19
2.5 8.8661 0.123 35 25 30 29 21 25
4 5.5159 0.123 46 34 40 38 27 34
6 3.6853 0.116 57 42 51 47 34 42
10 2.1898 0.111 75 56 68 62 45 57
16 1.3763 0.105 97 72 89 80 59 75
25 0.8703 0.104 125 95 120 104 78 101
35 0.6276 0.101 149 115 146 115 88 110
50 0.4639 0.097 - - - 137 106 134
70 0.3220 0.094 - - - 167 131 168
95 0.2328 0.094 - - - 200 159 205
120 0.1856 0.091 - - - 226 180 235
150 0.1514 0.091 - - - 252 205 268
185 0.1224 0.091 - - - 283 232 306
240 0.0952 0.090 - - - 325 269 358
300 0.0780 0.089 - - - 362 303 406
400 0.0638 0.089 - - - 402 342 465
500 0.0531 0.088 - - - 442 379 521
"

    Private Const M_PVC_SWA_AL As String = _
    "
10 3.7007 0.111 58 43 52 48 35 44
16 2.2950 0.105 75 56 69 62 46 58
25 1.4421 0.106 97 74 93 81 60 78
35 1.0433 0.101 116 89 113 89 68 85
50 0.7707 0.097 - - - 106 82 104
70 0.5331 0.094 - - - 130 102 130
95 0.3856 0.094 - - - 156 124 160
120 0.3055 0.091 - - - 176 141 183
150 0.2494 0.091 - - - 197 160 210
185 0.1994 0.091 - - - 223 183 241
240 0.1533 0.090 - - - 257 214 283
300 0.1240 0.090 - - - 289 242 324
400 0.0984 0.089 - - - 327 278 378
500 0.0789 0.088 - - - 367 315 431
"

#End Region

#Region "Multicore 90°C XLPE steel tape armoured (XLPE-90/M/St)"

    Private Const M_XLPE_STA_CU As String = _
    "
4 5.8783 0.113 - - - 45 32 41
6 3.9274 0.106 67 49 62 55 40 52
10 2.3336 0.103 89 65 83 74 54 70
16 1.4667 0.098 114 84 110 95 70 93
25 0.9275 0.099 148 111 148 123 92 124
35 0.6688 0.096 177 134 180 140 106 140
50 0.4944 0.092 - - - 166 128 171
70 0.3431 0.090 - - - 203 159 215
95 0.2481 0.088 - - - 243 193 263
120 0.1976 0.087 - - - 278 224 310
150 0.1612 0.088 - - - 310 252 349
185 0.1302 0.088 - - - 349 287 402
240 0.1012 0.087 - - - 402 335 473
300 0.0829 0.086 - - - 452 380 541
400 0.0676 0.085 - - - 511 435 627
500 0.0561 0.085 - - - 570 491 713
"

    Private Const M_XLPE_STA_AL As String = _
    "
10 3.9490 0.103 68 50 64 57 41 54
16 2.4490 0.098 89 65 85 73 54 72
25 1.5388 0.099 115 86 115 95 72 97
35 1.1133 0.096 138 104 140 108 82 108
50 0.8224 0.092 - - - 129 99 132
70 0.5688 0.090 - - - 158 124 167
95 0.4115 0.088 - - - 189 150 204
120 0.3259 0.087 - - - 217 174 241
150 0.2660 0.088 - - - 241 196 272
185 0.2126 0.088 - - - 274 255 314
240 0.1634 0.087 - - - 317 264 372
300 0.1321 0.086 - - - 357 301 428
400 0.1047 0.085 - - - 410 349 503
500 0.0838 0.085 - - - 464 400 580
"

#End Region

#Region "Multicore 90°C XLPE steel wire armoured (XLPE-90/M/Wa)"

    Private Const M_XLPE_SWA_CU As String = _
    "
1.5 15.4287 0.128 33 24 29 27 19 24
2.5 9.4485 0.118 42 31 38 35 25 32
4 5.8783 0.113 55 40 51 45 33 42
6 3.9274 0.106 68 50 64 56 41 53
10 2.3336 0.103 90 67 87 75 56 73
16 1.4667 0.098 116 87 114 96 72 96
25 0.9275 0.099 151 114 154 125 95 130
35 0.6688 0.096 180 138 188 142 109 145
50 0.4944 0.092 - - - 169 132 177
70 0.3431 0.090 - - - 206 163 222
95 0.2481 0.088 - - - 246 197 271
120 0.1976 0.087 - - - 279 226 314
150 0.1612 0.088 - - - 311 255 356
185 0.1302 0.088 - - - 349 290 407
240 0.1012 0.087 - - - 400 336 470
300 0.0829 0.086 - - - 446 378 541
400 0.0676 0.085 - - - 499 427 620
500 0.0561 0.085 - - - 546 474 695
"

    Private Const M_XLPE_SWA_AL As String = _
    "
10 3.9490 0.103 69 51 67 57 43 56
16 2.4490 0.098 90 67 88 74 56 74
25 1.5388 0.099 117 89 120 97 74 101
35 1.1133 0.096 140 107 146 110 85 113
50 0.8224 0.092 - - - 131 102 137
70 0.5688 0.090 - - - 160 127 173
95 0.4115 0.088 - - - 191 153 211
120 0.3259 0.087 - - - 218 176 245
150 0.2660 0.088 - - - 243 199 278
185 0.2126 0.088 - - - 274 228 320
240 0.1634 0.087 - - - 317 265 376
300 0.1321 0.086 - - - 356 301 430
400 0.1047 0.085 - - - 404 346 501
500 0.0838 0.085 - - - 452 393 574
"

#End Region

#Region "Multicore 90°C XLPE non-armoured (XLPE-90/M/Wa) with BS 7889"

    ''' <summary>
    ''' Every column is filled for each size, but the table stops at 120, so the BS 7889 multicore
    ''' cable lists sizes 1.5 to 120 under all six keys.
    ''' </summary>
    Private Const M_XLPE_CU_BS7889 As String = _
    "
1.5 15.4287 0.128 33 22 28 27 18 23
2.5 9.4485 0.118 43 29 36 35 24 30
4 5.8783 0.113 56 38 48 46 31 40
6 3.9274 0.106 69 48 61 57 39 51
10 2.3336 0.103 91 63 82 75 53 70
16 1.4667 0.098 118 83 110 97 69 93
25 0.9275 0.099 153 110 149 126 92 126
35 0.6688 0.096 183 133 183 144 105 141
50 0.4944 0.092 206 152 206 171 127 173
70 0.3431 0.090 251 188 256 209 159 220
95 0.2481 0.088 303 230 319 251 193 271
120 0.1976 0.087 345 266 374 286 223 317
"

#End Region

#Region "Multicore 90°C XLPE steel wire armoured (XLPE-90/M/Wa) with BS 5467"

    ''' <summary>
    ''' Rows up to 120 repeat M_XLPE_SWA_CU's R, X and ratings, but here columns 0 to 2 are filled
    ''' for the larger sizes too, and the table ends at 400.
    ''' </summary>
    Private Const M_XLPE_SWA_CU_BS5467 As String = _
    "
1.5 15.4287 0.128 33 24 29 27 19 24
2.5 9.4485 0.118 42 31 38 35 25 32
4 5.8783 0.113 55 40 51 45 33 42
6 3.9274 0.106 68 50 64 56 41 53
10 2.3336 0.103 90 67 87 75 56 73
16 1.4667 0.098 116 87 114 96 72 96
25 0.9275 0.099 151 114 154 125 95 130
35 0.6688 0.096 180 138 188 142 109 145
50 0.4944 0.092 204 158 211 169 132 177
70 0.3431 0.090 247 193 259 206 163 222
95 0.2481 0.088 296 235 320 246 197 271
120 0.1976 0.087 336 270 372 279 226 314
150 0.1612 0.088 375 304 421 311 255 356
185 0.1302 0.088 424 349 489 349 290 407
240 0.1012 0.087 485 403 569 400 336 470
300 0.0829 0.086 538 451 639 446 378 541
400 0.0676 0.085 598 504 719 499 427 620
"

#End Region

    ''' <summary>
    ''' Rows come back in text order, which is ascending size in every table here; that order
    ''' carries into the size lists, rating entries and R/X entries built from them.
    ''' </summary>
    Private Function ParseRows(data As String) As List(Of VelsaniaRow)

        Dim rows As New List(Of VelsaniaRow)()
        ' Splitting on CR or LF alone leaves an empty piece between the two characters of a CRLF
        ' pair; RemoveEmptyEntries drops those pieces.
        Dim lines As String() = data.Split(New String() {vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries)
        For Each line As String In lines
            Dim parts As String() = line.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
            ' A usable line needs size, R, X and at least one rating. The blank and indented lines
            ' at the start and end of each constant split into zero tokens and are skipped here.
            If parts.Length >= 4 Then
                ' InvariantCulture keeps the decimal point as the separator whatever the machine's
                ' regional settings. Any token that is neither a number nor "-" makes Double.Parse
                ' throw FormatException, which aborts the whole load.
                Dim row As New VelsaniaRow() With {
                    .Size = Double.Parse(parts(0), Globalization.CultureInfo.InvariantCulture),
                    .R = Double.Parse(parts(1), Globalization.CultureInfo.InvariantCulture),
                    .X = Double.Parse(parts(2), Globalization.CultureInfo.InvariantCulture)}
                ' ReDim takes an upper bound, so parts.Length - 4 gives parts.Length - 3 elements:
                ' a ten-token line yields Ratings(0 To 6).
                ReDim row.Ratings(parts.Length - 4)
                For i As Integer = 3 To parts.Length - 1
                    ' Only a lone "-" is read as 0; the token at index 3 lands in Ratings(0).
                    row.Ratings(i - 3) = If(parts(i) = "-", 0.0, Double.Parse(parts(i), Globalization.CultureInfo.InvariantCulture))
                Next
                rows.Add(row)
            End If
        Next
        Return rows
    End Function

    ''' <summary>
    ''' Every table name accepted here must also follow the prefix rules in load_KSA_Velsania_Tables,
    ''' so that the right column set is chosen.
    ''' </summary>
    Private Function getData([base] As String) As String
        ' Each case joins TablePrefix to the constant's own name, so the lookup key is the
        ' constant name with the prefix: "KSA_ALF_M_PVC_CU" returns M_PVC_CU.
        Select Case [base]
            Case TablePrefix & "S_PVC_CU" : Return S_PVC_CU
            Case TablePrefix & "S_PVC_AL" : Return S_PVC_AL
            Case TablePrefix & "S_XLPE_AL" : Return S_XLPE_AL
            Case TablePrefix & "S_PVC_AWA_CU" : Return S_PVC_AWA_CU
            Case TablePrefix & "S_PVC_AWA_AL" : Return S_PVC_AWA_AL
            Case TablePrefix & "S_XLPE_AWA_CU" : Return S_XLPE_AWA_CU
            Case TablePrefix & "S_XLPE_AWA_AL" : Return S_XLPE_AWA_AL
            Case TablePrefix & "S_BW_CU" : Return S_BW_CU
            Case TablePrefix & "S_BW_CU_FLEX" : Return S_BW_CU_FLEX
            Case TablePrefix & "M_PVC_CU" : Return M_PVC_CU
            Case TablePrefix & "M_PVC_AL" : Return M_PVC_AL
            Case TablePrefix & "M_XLPE_AL" : Return M_XLPE_AL
            Case TablePrefix & "M_PVC_STA_CU" : Return M_PVC_STA_CU
            Case TablePrefix & "M_PVC_STA_AL" : Return M_PVC_STA_AL
            Case TablePrefix & "M_PVC_SWA_CU" : Return M_PVC_SWA_CU
            Case TablePrefix & "M_PVC_SWA_AL" : Return M_PVC_SWA_AL
            Case TablePrefix & "M_XLPE_STA_CU" : Return M_XLPE_STA_CU
            Case TablePrefix & "M_XLPE_STA_AL" : Return M_XLPE_STA_AL
            Case TablePrefix & "M_XLPE_SWA_CU" : Return M_XLPE_SWA_CU
            Case TablePrefix & "M_XLPE_SWA_AL" : Return M_XLPE_SWA_AL
            Case TablePrefix & "M_XLPE_CU_BS7889" : Return M_XLPE_CU_BS7889
            Case TablePrefix & "M_XLPE_SWA_CU_BS5467" : Return M_XLPE_SWA_CU_BS5467
        End Select
        ' Reached only when no case matched. Neither load_KSA_Velsania_Tables nor SetArmour
        ' catches this exception, so an unknown name stops the load.
        Throw New ArgumentException("Unknown KSA velsania table " & [base])
    End Function

    ''' <summary>
    ''' Each tuple is (method key, zero-based rating column, factor): the key becomes a method entry
    ''' in the _A table, the column chooses which Ratings value feeds it, and the factor goes
    ''' unchanged to AddVdOther. Keys ending in "/1" carry 2.0 and keys ending in "/3" carry the
    ''' square root of 3 (about 1.732). Keys can share a column: "11/1/1" and "11/2/3" both read
    ''' column 5, giving the same size list with different factors.
    ''' </summary>
    Private ReadOnly SingleColumns As (String, Integer, Double)() = {
        ("11/1/1", 5, 2.0),
        ("11/2/3", 5, Math.Sqrt(3.0)),
        ("11/3/1", 6, 2.0),
        ("11/4/3", 6, Math.Sqrt(3.0)),
        ("11/5/3", 4, Math.Sqrt(3.0)),
        ("23/1/1", 0, 2.0),
        ("23/2/3", 0, Math.Sqrt(3.0)),
        ("24/1/1", 2, 2.0),
        ("24/2/3", 2, Math.Sqrt(3.0))
    }

    ''' <summary>
    ''' Used for base names starting with TablePrefix &amp; "S_BW_". Of the two arrays for
    ''' seven-column tables, only this one reads columns 1 and 3, and "A/1/1" and "B/1/1" exist only
    ''' here, matching the first two entries of WireMethods.
    ''' </summary>
    Private ReadOnly WireColumns As (String, Integer, Double)() = {
        ("A/1/1", 0, 2.0),
        ("B/1/1", 1, 2.0),
        ("11/1/1", 2, 2.0),
        ("11/2/3", 5, Math.Sqrt(3.0)),
        ("11/5/3", 3, Math.Sqrt(3.0)),
        ("11/3/1", 4, 2.0),
        ("11/4/3", 4, Math.Sqrt(3.0)),
        ("11/6/1", 6, 2.0),
        ("11/7/3", 6, Math.Sqrt(3.0))
    }

    ''' <summary>
    ''' Names each of indices 0 to 5 exactly once, so within a multicore table no two keys share a
    ''' rating list.
    ''' </summary>
    Private ReadOnly MultiColumns As (String, Integer, Double)() = {
        ("1/1/1", 2, 2.0),
        ("1/2/3", 5, Math.Sqrt(3.0)),
        ("23/1/1", 0, 2.0),
        ("23/2/3", 3, Math.Sqrt(3.0)),
        ("24/1/1", 1, 2.0),
        ("24/2/3", 4, Math.Sqrt(3.0))
    }

    ''' <summary>
    ''' Each tuple is (method code, key stored in methods_table, key stored in methods_table1ph),
    ''' and AddCable splits the tuples into three parallel arrays. Every second and third item
    ''' appears as a key in SingleColumns, and every third item ends in "/1". Codes can repeat a
    ''' pair: K11_1, K11_31 and K11_34 all map to "11/1/1".
    ''' </summary>
    Private ReadOnly SingleMethods As (String, String, String)() = {
        ("K11_1", "11/1/1", "11/1/1"),
        ("K11_2", "11/2/3", "11/1/1"),
        ("K11_3", "11/5/3", "11/1/1"),
        ("K11_31", "11/1/1", "11/1/1"),
        ("K11_32", "11/2/3", "11/1/1"),
        ("K11_33", "11/5/3", "11/1/1"),
        ("K11_34", "11/1/1", "11/1/1"),
        ("K11_35", "11/2/3", "11/1/1"),
        ("K11_36", "11/5/3", "11/1/1"),
        ("L12_29", "11/3/1", "11/3/1"),
        ("L12_30", "11/4/3", "11/3/1"),
        ("L12_31", "11/3/1", "11/3/1"),
        ("L12_32", "11/4/3", "11/3/1"),
        ("L12_33", "11/3/1", "11/3/1"),
        ("L12_34", "11/4/3", "11/3/1"),
        ("L12_35", "11/3/1", "11/3/1"),
        ("L12_36", "11/4/3", "11/3/1"),
        ("L12_37", "11/3/1", "11/3/1"),
        ("L12_38", "11/4/3", "11/3/1"),
        ("L12_39", "11/3/1", "11/3/1"),
        ("L12_40", "11/4/3", "11/3/1"),
        ("L12_3", "11/3/1", "11/3/1"),
        ("L12_4", "11/4/3", "11/3/1"),
        ("L12_5", "11/5/3", "11/1/1"),
        ("L117_1", "11/3/1", "11/3/1"),
        ("L117_2", "11/4/3", "11/3/1"),
        ("L117_3", "11/3/1", "11/3/1"),
        ("L117_4", "11/4/3", "11/3/1"),
        ("S23_3", "23/1/1", "23/1/1"),
        ("S23_4", "23/2/3", "23/1/1"),
        ("T24_1", "24/1/1", "24/1/1"),
        ("T24_2", "24/2/3", "24/1/1")
    }

    ''' <summary>
    ''' Same layout as SingleMethods, but every key comes from MultiColumns; used by every multicore
    ''' cable entry.
    ''' </summary>
    Private ReadOnly MultiMethods As (String, String, String)() = {
        ("K11_14", "1/1/1", "1/1/1"),
        ("K11_15", "1/2/3", "1/1/1"),
        ("K11_31", "1/1/1", "1/1/1"),
        ("K11_32", "1/2/3", "1/1/1"),
        ("K11_34", "1/1/1", "1/1/1"),
        ("K11_35", "1/2/3", "1/1/1"),
        ("M13_10", "1/1/1", "1/1/1"),
        ("M13_11", "1/2/3", "1/1/1"),
        ("L117_1", "1/1/1", "1/1/1"),
        ("L117_2", "1/2/3", "1/1/1"),
        ("S23_3", "23/1/1", "23/1/1"),
        ("S23_4", "23/2/3", "23/1/1"),
        ("T24_1", "24/1/1", "24/1/1"),
        ("T24_2", "24/2/3", "24/1/1")
    }

    ''' <summary>
    ''' Used only by the two 450/750 V cables, and every key comes from WireColumns. L12_31 to
    ''' L12_40 alternate between the "11/6/1"/"11/7/3" and "11/3/1"/"11/4/3" pairs, whereas
    ''' SingleMethods uses only the latter pair for those codes.
    ''' </summary>
    Private ReadOnly WireMethods As (String, String, String)() = {
        ("D4_3", "A/1/1", "A/1/1"),
        ("C3_3", "B/1/1", "B/1/1"),
        ("K11_1", "11/1/1", "11/1/1"),
        ("K11_2", "11/2/3", "11/1/1"),
        ("K11_3", "11/5/3", "11/1/1"),
        ("K11_31", "11/1/1", "11/1/1"),
        ("K11_32", "11/2/3", "11/1/1"),
        ("K11_33", "11/5/3", "11/1/1"),
        ("K11_34", "11/1/1", "11/1/1"),
        ("K11_35", "11/2/3", "11/1/1"),
        ("K11_36", "11/5/3", "11/1/1"),
        ("L12_29", "11/3/1", "11/3/1"),
        ("L12_30", "11/4/3", "11/3/1"),
        ("L12_31", "11/6/1", "11/6/1"),
        ("L12_32", "11/7/3", "11/6/1"),
        ("L12_33", "11/3/1", "11/3/1"),
        ("L12_34", "11/4/3", "11/3/1"),
        ("L12_35", "11/6/1", "11/6/1"),
        ("L12_36", "11/7/3", "11/6/1"),
        ("L12_37", "11/3/1", "11/3/1"),
        ("L12_38", "11/4/3", "11/3/1"),
        ("L12_39", "11/6/1", "11/6/1"),
        ("L12_40", "11/7/3", "11/6/1"),
        ("L12_3", "11/4/3", "11/3/1"),
        ("L12_4", "11/7/3", "11/6/1"),
        ("L12_5", "11/5/3", "11/1/1"),
        ("L117_1", "11/3/1", "11/3/1"),
        ("L117_2", "11/4/3", "11/3/1"),
        ("L117_3", "11/6/1", "11/6/1"),
        ("L117_4", "11/7/3", "11/6/1")
    }

    ''' <summary>
    ''' Builds three TABLES entries for one base table: base_A and base_B start as empty Hashtables
    ''' that are handed, with each method key, to AddIt and AddVdOther; base_A also gets an
    ''' ArrayList of sizes per key here; base_B_DC is a Dictionary from size to twice R. Any of the
    ''' three codes may be passed, since the suffix is stripped first.
    ''' </summary>
    Friend Sub load_KSA_Velsania_Tables(TABLES As Hashtable, TableCode As String)

        Dim tableBase As String = TableCode
        ' Examples: "KSA_ALF_S_PVC_CU_B_DC" and "KSA_ALF_S_PVC_CU_A" both reduce to
        ' "KSA_ALF_S_PVC_CU"; a code ending in none of the suffixes is used unchanged.
        If tableBase.EndsWith("_B_DC") Then
            tableBase = tableBase.Substring(0, tableBase.Length - 5)
        ElseIf tableBase.EndsWith("_A") OrElse tableBase.EndsWith("_B") Then
            tableBase = tableBase.Substring(0, tableBase.Length - 2)
        End If

        ' getData throws for an unknown base before anything is added to TABLES.
        Dim rows As List(Of VelsaniaRow) = ParseRows(getData(tableBase))

        Dim columns As (String, Integer, Double)()
        ' The name alone decides which column array applies, and so which rating indices are read.
        ' "S_BW_" is tested only after "M_", and every other name falls to SingleColumns, so a new
        ' table must be named to match how many rating columns its lines carry.
        If tableBase.StartsWith(TablePrefix & "M_") Then
            columns = MultiColumns
        ElseIf tableBase.StartsWith(TablePrefix & "S_BW_") Then
            columns = WireColumns
        Else
            columns = SingleColumns
        End If

        Dim tableA As String = tableBase & "_A"
        Dim tableV As String = tableBase & "_B"

        ' Hashtable.Add throws ArgumentException on an existing key, so each base can be loaded
        ' only once into the same TABLES; a second call with its _B or _B_DC code fails here.
        TABLES.Add(tableA, New Hashtable())
        TABLES.Add(tableV, New Hashtable())

        For Each colInfo In columns
            Dim method As String = colInfo.Item1
            ' Rows whose rating in this column is 0 (a "-" in the text) are dropped, so each key
            ' gets its own size list. The same filtered list feeds all three loops below, keeping
            ' sizes, ratings and R/X entries aligned position by position.
            Dim row As List(Of VelsaniaRow) = rows.Where(Function(r) r.Ratings(colInfo.Item2) > 0).ToList()

            ' TABLES holds values as Object, so these member calls are late-bound; sizes are
            ' appended in ascending order, as read from the text.
            TABLES(tableA).add(method, New ArrayList())
            For Each r In row
                TABLES(tableA).item(method).Add(r.Size)
            Next
            ' i_tmp is handed to both helpers and set back to 0 before the second pass, so that
            ' pass starts from zero whatever the first pass left in it.
            Dim i_tmp As Integer = 0
            For Each r In row
                load_data_tables17.AddIt(TABLES, tableA, tableV, method, i_tmp, r.Ratings(colInfo.Item2))
            Next
            i_tmp = 0
            For Each r In row
                ' R goes in unchanged and X is divided by 1.2 (the 1.5 single-core row's 0.178
                ' becomes about 0.1483), together with the factor from the column tuple.
                load_data_tables17.AddVdOther(TABLES, tableA, tableV, method, i_tmp, r.R, r.X / 1.2, colInfo.Item3)
            Next
        Next

        ' DC table
        Dim dcTable As New Dictionary(Of Double, Double)
        ' Built from every parsed row, not the per-column filter, so it has one entry per text
        ' line; Dictionary.Add would throw on a repeated size.
        TABLES.Add(tableBase & "_B_DC", dcTable)
        For Each r In rows
            ' Example: size 1.5 with R 14.4777 maps to 28.9554.
            dcTable.Add(r.Size, r.R * 2.0)
        Next

    End Sub

    ''' <summary>
    ''' Creates one cable description, stores it in cables under the integer key cables.Count and
    ''' returns it so the caller can amend it (override table names, add flags, pass it to
    ''' SetArmour). The keys run 0, 1, 2, … only while every entry in cables is added this way, and
    ''' FindCableIndex depends on that.
    ''' </summary>
    Private Function AddCable(cables As Hashtable,
                              short_description As String,
                              description As String,
                              element As String,
                              core As String,
                              insulation As String,
                              table As String,
                              form_code As String,
                              methods As (String, String, String)(),
                              categories As Integer()) As Hashtable
        Dim ch As New Hashtable()
        cables.Add(cables.Count, ch)

        ' Compared exactly: only "PVC" takes the PVC values, and any other string, such as "XLPE",
        ' gets the other branch in every If below.
        Dim pvc As Boolean = (insulation = "PVC")

        ch.Add("Standard", "KSA")
        ch.Add("description", description)
        ch.Add("description_en", description)
        ch.Add("description_new", description)
        ch.Add("description_new_en", description)
        ch.Add("short_description", short_description)
        ch.Add("element", element)
        ch.Add("core", core)
        ch.Add("max_temperature1", If(pvc, 160, 250))
        ch.Add("max_temperature2", If(pvc, 140, 250))
        ch.Add("min_temperature", 20)
        ch.Add("normal_temperature", If(pvc, 70, 90))
        ' Also compared exactly: anything but "Cu" gets the second pair. Example: Al with PVC
        ' gives 76 and 68, and Al with XLPE gives 94 and 94.
        If element = "Cu" Then
            ch.Add("k1_PhaseFault", If(pvc, 115, 143))
            ch.Add("k2_PhaseFault", If(pvc, 103, 143))
        Else
            ch.Add("k1_PhaseFault", If(pvc, 76, 94))
            ch.Add("k2_PhaseFault", If(pvc, 68, 94))
        End If
        ch.Add("table", "KSA")
        ' All three names derive from table, so table must be the base without a suffix:
        ' "KSA_ALF_S_PVC_CU" gives the "_A", "_B" and "_B_DC" names that load_KSA_Velsania_Tables
        ' creates for that base.
        ch.Add("table_A", table & "_A")
        ch.Add("table_V", table & "_B")
        ch.Add("table_DC", table & "_B_DC")
        ' This is the value FindCable searches for; SetRun70 rebuilds it by putting "KSA_" in
        ' front of short_description, so both must keep this form.
        ch.Add("code", "KSA_" & short_description)
        ch.Add("cpc_default", False)
        ' Defaults to the no-armour text in both languages; SetArmour overwrites both values for
        ' armoured cables.
        ch.Add("armour", "Όχι")
        ch.Add("armour_en", "No")
        ch.Add("insulation", insulation)
        ' For non-PVC cables LSF_PVC is absent rather than False.
        If pvc Then ch.Add("LSF_PVC", True)
        ch.Add("form_code", form_code)
        ' The array is stored by reference, so cables given the same array instance share it.
        ch.Add("categories", categories)
        ' All three projections keep tuple order, so methods(i), methods_table(i) and
        ' methods_table1ph(i) always describe the same tuple.
        ch.Add("methods", methods.Select(Function(m) m.Item1).ToArray)
        ch.Add("methods_table", methods.Select(Function(m) m.Item2).ToArray)
        ch.Add("methods_table1ph", methods.Select(Function(m) m.Item3).ToArray)

        Return ch
    End Function

    ''' <summary>
    ''' Scans integer keys 0 to Count - 1 and returns the first whose "code" equals code, so it
    ''' relies on the consecutive keys AddCable produces. With an empty cables the loop does not run
    ''' and the exception follows. The comparison is late-bound because cables(i) is Object.
    ''' </summary>
    Private Function FindCableIndex(cables As Hashtable, code As String) As Integer
        For i As Integer = 0 To cables.Count - 1
            If cables(i)("code") = code Then Return i
        Next
        Throw New InvalidOperationException("Cable " & code & " not loaded")
    End Function

    ''' <summary>
    ''' Returns the stored Hashtable itself, so changes made through it land in cables.
    ''' </summary>
    Private Function FindCable(cables As Hashtable, code As String) As Hashtable
        Return cables(FindCableIndex(cables, code))
    End Function

    ''' <summary>
    ''' Records in the code90 cable, under "Run70", the integer index of the code70 cable. Both
    ''' codes get the "KSA_" prefix AddCable uses, both cables must already be in cables, and
    ''' Hashtable.Add throws if the code90 cable already has Run70.
    ''' </summary>
    Private Sub SetRun70(cables As Hashtable, code90 As String, code70 As String)
        FindCable(cables, "KSA_" & code90).Add("Run70", FindCableIndex(cables, "KSA_" & code70))
    End Sub

    ''' <summary>
    ''' Gives an armoured cable the armour fields of sourceCode's cable, plus per-size armour
    ''' section data fitted to the sizes in its own table. Both codes are looked up exactly as
    ''' given, without "KSA_", so those cables must already be in cables; FindCable throws
    ''' otherwise. A Nothing lowerSourceCode turns off the borrowing for undersized sizes.
    ''' </summary>
    Private Sub SetArmour(cables As Hashtable, ch As Hashtable, sourceCode As String, lowerSourceCode As String)

        Dim sourceCable As Hashtable = FindCable(cables, sourceCode)
        Dim lowerSourceCable As Hashtable = If(lowerSourceCode Is Nothing, Nothing, FindCable(cables, lowerSourceCode))
        ' Indexer assignment replaces AddCable's defaults. The four fields below use Add because
        ' AddCable never sets them, so a second SetArmour on the same cable would throw there.
        ch("armour") = sourceCable("armour")
        ch("armour_en") = sourceCable("armour_en")
        For Each item In {"armourCoefficientR", "armourCoefficientX", "k_CPC_ARMOUR", "temp_CPC_ARMOUR"}
            ch.Add(item, sourceCable(item))
        Next

        ' Cutting the trailing "_A" recovers the getData name, so this works only for cables whose
        ' table_A came from one of those names. Example: "KSA_ALF_M_PVC_SWA_AL_A" gives
        ' "KSA_ALF_M_PVC_SWA_AL".
        Dim rows As List(Of VelsaniaRow) = ParseRows(getData(ch("table_A").ToString().Substring(0, ch("table_A").ToString().Length - 2)))
        ' Every row's size is used, not a per-column filter, so the section data can cover every
        ' size the table lists.
        Dim sizes As List(Of Double) = rows.Select(Function(r) r.Size).ToList()

        For Each item In {"armourSections2core", "armourSections3core", "armourSections4core", "armourSections5core"}
            ' Core counts missing from the source cable are skipped, so the armoured cable gets
            ' only the section tables its source has.
            If Not sourceCable.ContainsKey(item) Then Continue For

            Dim sectionData As Hashtable = sourceCable(item)
            Dim newSectionData As New Hashtable()

            ' if section is undersized (cable size is smaller than the size of the armour cable),
            ' get it instead from the same from the smaller cable, if the size exists in both tables
            Dim keys = sectionData.Keys.Cast(Of Object)().Select(Function(k) CDbl(k)).OrderBy(Function(k) k).ToList()

            ' keys is sorted ascending, so First and Last are the smallest and largest source
            ' sizes. An empty source section makes First or Last throw as soon as a size misses
            ' the direct lookup.
            For Each sizeDouble As Double In sizes
                ' The lookup key is a boxed Double, and Hashtable matches keys with Equals, so a
                ' source key stored as Integer would not match here even with the same value.
                If sectionData.ContainsKey(sizeDouble) Then
                    ' no adjustment made
                    newSectionData.Add(sizeDouble, sectionData(sizeDouble))
                ElseIf sizeDouble < keys.First AndAlso
                       lowerSourceCable IsNot Nothing AndAlso lowerSourceCable.ContainsKey(item) AndAlso
                       lowerSourceCable(item).ContainsKey(sizeDouble) Then
                    ' Example: if the source section starts at 16 and this table has size 10, the
                    ' entry for 10 comes from lowerSourceCable when that cable has one for the
                    ' same core count; otherwise size 10 is left out.
                    newSectionData.Add(sizeDouble, lowerSourceCable(item)(sizeDouble))
                ElseIf sizeDouble > keys.Last Then
                    ' if section is bigger than the largest

                    ' add the largest possible section
                    newSectionData.Add(sizeDouble, sectionData(keys.Last))
                Else
                    ' let the section not exist
                End If
            Next
            ' Added even when empty, for instance when every size falls between source keys.
            ' Example: source keys 16 to 300 and table sizes 10 to 500 give 400 and 500 the value
            ' stored for 300.
            ch.Add(item, newSectionData)
        Next
    End Sub

    ''' <summary>
    ''' Adds the cable entries in a fixed order, and that order fixes their integer keys and so the
    ''' indices SetRun70 stores. Each armoured entry gets SetArmour right after its AddCable, and
    ''' the SetRun70 calls come last so that every cable they name from this method is already
    ''' present. Entries are added to the caller's Hashtable in place.
    ''' </summary>
    Public Sub load_cables_KSA_Velsania(ByRef cables As Hashtable)
        ' Both arrays hold {4, 6, 8}, and each instance is stored by reference in every cable that
        ' receives it; the two wire cables get their own {2, 6, 8} literals.
        Dim cables_sizes_arm As Integer() = {4, 6, 8}
        Dim cables_sizes As Integer() = {4, 6, 8}
        AddCable(cables, "Cu/PVC/PVC/Singlecore", "Single-core 70°C PVC non-armoured", "Cu", "S", "PVC", TablePrefix & "S_PVC_CU", "A", SingleMethods, cables_sizes_arm)
        AddCable(cables, "Al/PVC/PVC/Singlecore", "Single-core 70°C PVC non-armoured", "Al", "S", "PVC", TablePrefix & "S_PVC_AL", "A", SingleMethods, cables_sizes_arm)
        AddCable(cables, "Al/XLPE/PVC/Singlecore", "Single-core 90°C XLPE non-armoured", "Al", "S", "XLPE", TablePrefix & "S_XLPE_AL", "O", SingleMethods, cables_sizes_arm)
        ' This table name is not one of getData's names, so load_KSA_Velsania_Tables cannot build
        ' it and SetArmour cannot be used on this entry.
        Dim ch As Hashtable = AddCable(cables, "Cu/XLPE/PVC/Singlecore BS 7889", "Single-core 90°C XLPE non-armoured (BS 7889)", "Cu", "S", "XLPE", "KSA_Velsania_Single_XLPE", "O", SingleMethods, cables_sizes_arm)
        ch("table_V") = "KSA_Velsania_Single_XLPE_B"
        ch("table_DC") = "KSA_Velsania_Single_XLPE_B_DC"
        ch = AddCable(cables, "Cu/PVC/AWA/PVC/Singlecore", "Single-core 70°C PVC aluminium wire armoured", "Cu", "S", "PVC", TablePrefix & "S_PVC_AWA_CU", "O", SingleMethods, cables_sizes_arm)
        ' Nothing here means sizes below the source's smallest section key are dropped rather than
        ' borrowed.
        SetArmour(cables, ch, "AWAPVC70/S/Cu", Nothing)
        ch = AddCable(cables, "Al/PVC/AWA/PVC/Singlecore", "Single-core 70°C PVC aluminium wire armoured", "Al", "S", "PVC", TablePrefix & "S_PVC_AWA_AL", "O", SingleMethods, cables_sizes_arm)
        SetArmour(cables, ch, "AWAPVC70/S/Al", Nothing)
        ch = AddCable(cables, "Cu/XLPE/AWA/PVC/Singlecore", "Single-core 90°C XLPE aluminium wire armoured", "Cu", "S", "XLPE", TablePrefix & "S_XLPE_AWA_CU", "O", SingleMethods, cables_sizes_arm)
        SetArmour(cables, ch, "AWAXLPE90/S/Cu", Nothing)
        ch = AddCable(cables, "Al/XLPE/AWA/PVC/Singlecore", "Single-core 90°C XLPE aluminium wire armoured", "Al", "S", "XLPE", TablePrefix & "S_XLPE_AWA_AL", "O", SingleMethods, cables_sizes_arm)
        SetArmour(cables, ch, "AWAXLPE90/S/Al", Nothing)
        ' Uses the same table and the same armour source as the plain Cu XLPE AWA entry above, so
        ' both read the same ratings and R/X; they differ in code, description and Run70 pairing.
        ch = AddCable(cables, "Cu/XLPE/AWA/PVC/Singlecore BS 5467", "Single-core 90°C XLPE aluminium wire armoured (BS 5467)", "Cu", "S", "XLPE", TablePrefix & "S_XLPE_AWA_CU", "O", SingleMethods, cables_sizes_arm)
        SetArmour(cables, ch, "AWAXLPE90/S/Cu", Nothing)
        ' Wire cables use WireMethods, whose keys exist only in tables built with WireColumns,
        ' that is, base names starting with TablePrefix & "S_BW_".
        AddCable(cables, "Cu/PVC 450/750V/Singlecore", "Single-core 70°C PVC non-sheathed 450/750 V", "Cu", "S", "PVC", TablePrefix & "S_BW_CU", "A", WireMethods, {2, 6, 8})
        ch = AddCable(cables, "Cu/PVC 450/750V/Flexible/Singlecore", "Single-core 70°C PVC non-sheathed 450/750 V flexible", "Cu", "S", "PVC", TablePrefix & "S_BW_CU_FLEX", "A", WireMethods, {2, 6, 8})
        ' Only this entry gets flexible_cable; the other entries have no such key.
        ch.Add("flexible_cable", True)
        AddCable(cables, "Cu/PVC/PVC/Multicore", "Multicore 70°C PVC non-armoured", "Cu", "M", "PVC", TablePrefix & "M_PVC_CU", "A", MultiMethods, cables_sizes)
        ' Shares M_PVC_CU, and therefore the same _A, _B and _B_DC tables, with the entry above.
        AddCable(cables, "Cu/PVC/PVC/PVC/Multicore", "Multicore 70°C PVC non-armoured double sheathed", "Cu", "M", "PVC", TablePrefix & "M_PVC_CU", "A", MultiMethods, cables_sizes)
        AddCable(cables, "Al/PVC/PVC/Multicore", "Multicore 70°C PVC non-armoured", "Al", "M", "PVC", TablePrefix & "M_PVC_AL", "A", MultiMethods, cables_sizes)
        ch = AddCable(cables, "Cu/XLPE/PVC/PVC/Multicore", "Multicore 90°C XLPE non-armoured double sheathed", "Cu", "M", "XLPE", "KSA_Velsania_Multi_XLPE", "O", MultiMethods, cables_sizes)
        ch("table_V") = "KSA_Velsania_Multi_XLPE_B"
        ch("table_DC") = "KSA_Velsania_Multi_XLPE_B_DC"
        AddCable(cables, "Al/XLPE/PVC/Multicore", "Multicore 90°C XLPE non-armoured", "Al", "M", "XLPE", TablePrefix & "M_XLPE_AL", "O", MultiMethods, cables_sizes)
        AddCable(cables, "Cu/XLPE/PVC/Multicore BS 7889", "Multicore 90°C XLPE non-armoured (BS 7889)", "Cu", "M", "XLPE", TablePrefix & "M_XLPE_CU_BS7889", "O", MultiMethods, cables_sizes)
        ch = AddCable(cables, "Cu/PVC/STA/PVC/Multicore", "Multicore 70°C PVC steel tape armoured", "Cu", "M", "PVC", TablePrefix & "M_PVC_STA_CU", "F", MultiMethods, cables_sizes)
        SetArmour(cables, ch, "STA-PVC70/M/Cu", Nothing)
        ch = AddCable(cables, "Al/PVC/STA/PVC/Multicore", "Multicore 70°C PVC steel tape armoured", "Al", "M", "PVC", TablePrefix & "M_PVC_STA_AL", "F", MultiMethods, cables_sizes)
        ' The aluminium STA entries take their armour data from the copper source codes, with no
        ' lower fallback.
        SetArmour(cables, ch, "STA-PVC70/M/Cu", Nothing)
        ch = AddCable(cables, "Cu/XLPE/STA/PVC/Multicore", "Multicore 90°C XLPE steel tape armoured", "Cu", "M", "XLPE", TablePrefix & "M_XLPE_STA_CU", "G", MultiMethods, cables_sizes)
        SetArmour(cables, ch, "STA-XLPE90/M/Cu", Nothing)
        ch = AddCable(cables, "Al/XLPE/STA/PVC/Multicore", "Multicore 90°C XLPE steel tape armoured", "Al", "M", "XLPE", TablePrefix & "M_XLPE_STA_AL", "G", MultiMethods, cables_sizes)
        SetArmour(cables, ch, "STA-XLPE90/M/Cu", Nothing)
        ch = AddCable(cables, "Cu/PVC/SWA/PVC/Multicore", "Multicore 70°C PVC steel wire armoured", "Cu", "M", "PVC", TablePrefix & "M_PVC_SWA_CU", "F", MultiMethods, cables_sizes)
        SetArmour(cables, ch, "SWAPVC70/M/Cu", Nothing)
        ch = AddCable(cables, "Al/PVC/SWA/PVC/Multicore", "Multicore 70°C PVC steel wire armoured", "Al", "M", "PVC", TablePrefix & "M_PVC_SWA_AL", "F", MultiMethods, cables_sizes)
        ' Here the Cu source is the fallback: Al sizes below the Al source's smallest section key
        ' are borrowed from the Cu source's section data for the same core count.
        SetArmour(cables, ch, "SWAPVC70/M/Al", "SWAPVC70/M/Cu")
        ch = AddCable(cables, "Cu/XLPE/SWA/PVC/Multicore", "Multicore 90°C XLPE steel wire armoured", "Cu", "M", "XLPE", TablePrefix & "M_XLPE_SWA_CU", "G", MultiMethods, cables_sizes)
        SetArmour(cables, ch, "XLPE90/M/Cu", Nothing)
        ch = AddCable(cables, "Al/XLPE/SWA/PVC/Multicore", "Multicore 90°C XLPE steel wire armoured", "Al", "M", "XLPE", TablePrefix & "M_XLPE_SWA_AL", "G", MultiMethods, cables_sizes)
        SetArmour(cables, ch, "XLPE90/M/Al", "XLPE90/M/Cu")
        ch = AddCable(cables, "Cu/XLPE/SWA/PVC/Multicore BS 5467", "Multicore 90°C XLPE steel wire armoured (BS 5467)", "Cu", "M", "XLPE", TablePrefix & "M_XLPE_SWA_CU_BS5467", "G", MultiMethods, cables_sizes)
        SetArmour(cables, ch, "XLPE90/M/Cu", Nothing)
        ' Each call needs both cables already in cables and stores, in the first, the index
        ' AddCable gave the second.
        SetRun70(cables, "Cu/XLPE/PVC/Singlecore", "Cu/PVC/PVC/Singlecore")
        SetRun70(cables, "Cu/XLPE/PVC/Singlecore BS 7889", "Cu/PVC/PVC/Singlecore")
        SetRun70(cables, "Al/XLPE/PVC/Singlecore", "Al/PVC/PVC/Singlecore")
        SetRun70(cables, "Cu/XLPE/AWA/PVC/Singlecore", "Cu/PVC/AWA/PVC/Singlecore")
        SetRun70(cables, "Cu/XLPE/AWA/PVC/Singlecore BS 5467", "Cu/PVC/AWA/PVC/Singlecore")
        SetRun70(cables, "Al/XLPE/AWA/PVC/Singlecore", "Al/PVC/AWA/PVC/Singlecore")
        SetRun70(cables, "Cu/XLPE/PVC/Multicore", "Cu/PVC/PVC/Multicore")
        SetRun70(cables, "Cu/XLPE/PVC/PVC/Multicore", "Cu/PVC/PVC/PVC/Multicore")
        SetRun70(cables, "Cu/XLPE/PVC/Multicore BS 7889", "Cu/PVC/PVC/Multicore")
        SetRun70(cables, "Al/XLPE/PVC/Multicore", "Al/PVC/PVC/Multicore")
        SetRun70(cables, "Cu/XLPE/STA/PVC/Multicore", "Cu/PVC/STA/PVC/Multicore")
        SetRun70(cables, "Al/XLPE/STA/PVC/Multicore", "Al/PVC/STA/PVC/Multicore")
        SetRun70(cables, "Cu/XLPE/SWA/PVC/Multicore", "Cu/PVC/SWA/PVC/Multicore")
        SetRun70(cables, "Al/XLPE/SWA/PVC/Multicore", "Al/PVC/SWA/PVC/Multicore")
        SetRun70(cables, "Cu/XLPE/SWA/PVC/Multicore BS 5467", "Cu/PVC/SWA/PVC/Multicore")
    End Sub

End Module
