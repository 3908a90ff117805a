/*
 * Performs a one-time migration of an SBI code table and the client records that point into it,
 * through the `BRANODEX.DataBase` object passed in. `UpdateDatabaseSbiCodes2014` first checks for
 * a marker code and returns at once if it is gone. Otherwise it sends three statement batches in a
 * fixed order. The first moves `Klanten` rows from groups of source `SbiCodeID` values onto one
 * target value each. The second deletes a fixed list of six-digit codes from `tblSbiCodes`. The
 * third sets `HasChildren` to 0 on a list of shorter codes. Every step acts only on the database
 * handed in, and no state is kept in the class between calls.
 */
namespace BusinessLogic
{
	public partial class InitializationService
	{
		/// <summary>
		/// Maps legacy SBI codes to current codes by updating client records.
		/// </summary>
		private void UpdateDatabaseSbiCodes2014(BRANODEX.DataBase database)
		{
			// Acts as the run-once guard. Code '952403' is the last entry in the delete list
			// further down, so a run that reaches that delete removes the row, and any later call
			// finds a count of 0 and returns without touching the data. On a database where this
			// row is present, every statement below runs again in full. The check compares `Code`
			// against a quoted string, while the delete step uses unquoted numbers, so both must
			// keep matching the same row for the guard to work.
			if (database.GetCount("tblSbiCodes", "Code='952403'") == 0) // when this code doesn't exist the database should already been updated, because this code was last added 
				return;

			// Remaps client rows before any code rows are deleted or flagged. Each statement moves
			// every `Klanten` row with one source `SbiCodeID` onto a lower target ID listed just
			// before it. For example, a row with 6 ends as 4, and a row with 143 ends as 136.
			// Checked against this list, no target ID also appears as a source, so the order of
			// statements inside the batch does not change the result. A row whose ID is not a
			// listed source keeps its value. The statements are separated only by line breaks and
			// are sent as one string in a single `ExecSQL` call.
			database.ExecSQL(@"UPDATE Klanten SET SbiCodeID = 4 WHERE SbiCodeID = 5
UPDATE Klanten SET SbiCodeID = 4 WHERE SbiCodeID = 6
UPDATE Klanten SET SbiCodeID = 8 WHERE SbiCodeID = 9
UPDATE Klanten SET SbiCodeID = 8 WHERE SbiCodeID = 10
UPDATE Klanten SET SbiCodeID = 16 WHERE SbiCodeID = 17
UPDATE Klanten SET SbiCodeID = 16 WHERE SbiCodeID = 18
UPDATE Klanten SET SbiCodeID = 21 WHERE SbiCodeID = 22
UPDATE Klanten SET SbiCodeID = 21 WHERE SbiCodeID = 23
UPDATE Klanten SET SbiCodeID = 38 WHERE SbiCodeID = 39
UPDATE Klanten SET SbiCodeID = 38 WHERE SbiCodeID = 40
UPDATE Klanten SET SbiCodeID = 38 WHERE SbiCodeID = 41
UPDATE Klanten SET SbiCodeID = 65 WHERE SbiCodeID = 66
UPDATE Klanten SET SbiCodeID = 65 WHERE SbiCodeID = 67
UPDATE Klanten SET SbiCodeID = 89 WHERE SbiCodeID = 90
UPDATE Klanten SET SbiCodeID = 89 WHERE SbiCodeID = 91
UPDATE Klanten SET SbiCodeID = 109 WHERE SbiCodeID = 110
UPDATE Klanten SET SbiCodeID = 109 WHERE SbiCodeID = 111
UPDATE Klanten SET SbiCodeID = 112 WHERE SbiCodeID = 113
UPDATE Klanten SET SbiCodeID = 112 WHERE SbiCodeID = 114
UPDATE Klanten SET SbiCodeID = 122 WHERE SbiCodeID = 123
UPDATE Klanten SET SbiCodeID = 122 WHERE SbiCodeID = 124
UPDATE Klanten SET SbiCodeID = 136 WHERE SbiCodeID = 137
UPDATE Klanten SET SbiCodeID = 136 WHERE SbiCodeID = 138
UPDATE Klanten SET SbiCodeID = 136 WHERE SbiCodeID = 139
UPDATE Klanten SET SbiCodeID = 136 WHERE SbiCodeID = 140
UPDATE Klanten SET SbiCodeID = 136 WHERE SbiCodeID = 141
UPDATE Klanten SET SbiCodeID = 136 WHERE SbiCodeID = 142
UPDATE Klanten SET SbiCodeID = 136 WHERE SbiCodeID = 143
UPDATE Klanten SET SbiCodeID = 145 WHERE SbiCodeID = 146
UPDATE Klanten SET SbiCodeID = 145 WHERE SbiCodeID = 147
UPDATE Klanten SET SbiCodeID = 145 WHERE SbiCodeID = 148
UPDATE Klanten SET SbiCodeID = 145 WHERE SbiCodeID = 149
UPDATE Klanten SET SbiCodeID = 145 WHERE SbiCodeID = 150
UPDATE Klanten SET SbiCodeID = 175 WHERE SbiCodeID = 176
UPDATE Klanten SET SbiCodeID = 175 WHERE SbiCodeID = 177
UPDATE Klanten SET SbiCodeID = 193 WHERE SbiCodeID = 194
UPDATE Klanten SET SbiCodeID = 193 WHERE SbiCodeID = 195
UPDATE Klanten SET SbiCodeID = 222 WHERE SbiCodeID = 223
UPDATE Klanten SET SbiCodeID = 222 WHERE SbiCodeID = 224
UPDATE Klanten SET SbiCodeID = 226 WHERE SbiCodeID = 227
UPDATE Klanten SET SbiCodeID = 226 WHERE SbiCodeID = 228
UPDATE Klanten SET SbiCodeID = 226 WHERE SbiCodeID = 229
UPDATE Klanten SET SbiCodeID = 232 WHERE SbiCodeID = 233
UPDATE Klanten SET SbiCodeID = 232 WHERE SbiCodeID = 234
UPDATE Klanten SET SbiCodeID = 243 WHERE SbiCodeID = 244
UPDATE Klanten SET SbiCodeID = 243 WHERE SbiCodeID = 245
UPDATE Klanten SET SbiCodeID = 248 WHERE SbiCodeID = 249
UPDATE Klanten SET SbiCodeID = 248 WHERE SbiCodeID = 250
UPDATE Klanten SET SbiCodeID = 262 WHERE SbiCodeID = 263
UPDATE Klanten SET SbiCodeID = 262 WHERE SbiCodeID = 264
UPDATE Klanten SET SbiCodeID = 267 WHERE SbiCodeID = 268
UPDATE Klanten SET SbiCodeID = 267 WHERE SbiCodeID = 269
UPDATE Klanten SET SbiCodeID = 267 WHERE SbiCodeID = 270
UPDATE Klanten SET SbiCodeID = 277 WHERE SbiCodeID = 278
UPDATE Klanten SET SbiCodeID = 277 WHERE SbiCodeID = 279
UPDATE Klanten SET SbiCodeID = 282 WHERE SbiCodeID = 283
UPDATE Klanten SET SbiCodeID = 282 WHERE SbiCodeID = 284
UPDATE Klanten SET SbiCodeID = 289 WHERE SbiCodeID = 290
UPDATE Klanten SET SbiCodeID = 289 WHERE SbiCodeID = 291
UPDATE Klanten SET SbiCodeID = 313 WHERE SbiCodeID = 314
UPDATE Klanten SET SbiCodeID = 313 WHERE SbiCodeID = 315
UPDATE Klanten SET SbiCodeID = 348 WHERE SbiCodeID = 349
UPDATE Klanten SET SbiCodeID = 348 WHERE SbiCodeID = 350
UPDATE Klanten SET SbiCodeID = 377 WHERE SbiCodeID = 378
UPDATE Klanten SET SbiCodeID = 377 WHERE SbiCodeID = 379
UPDATE Klanten SET SbiCodeID = 384 WHERE SbiCodeID = 385
UPDATE Klanten SET SbiCodeID = 384 WHERE SbiCodeID = 386
UPDATE Klanten SET SbiCodeID = 391 WHERE SbiCodeID = 392
UPDATE Klanten SET SbiCodeID = 391 WHERE SbiCodeID = 393
UPDATE Klanten SET SbiCodeID = 402 WHERE SbiCodeID = 403
UPDATE Klanten SET SbiCodeID = 402 WHERE SbiCodeID = 404
UPDATE Klanten SET SbiCodeID = 414 WHERE SbiCodeID = 415
UPDATE Klanten SET SbiCodeID = 414 WHERE SbiCodeID = 416
UPDATE Klanten SET SbiCodeID = 428 WHERE SbiCodeID = 429
UPDATE Klanten SET SbiCodeID = 428 WHERE SbiCodeID = 430
UPDATE Klanten SET SbiCodeID = 443 WHERE SbiCodeID = 444
UPDATE Klanten SET SbiCodeID = 443 WHERE SbiCodeID = 445
UPDATE Klanten SET SbiCodeID = 466 WHERE SbiCodeID = 467
UPDATE Klanten SET SbiCodeID = 466 WHERE SbiCodeID = 468
UPDATE Klanten SET SbiCodeID = 476 WHERE SbiCodeID = 477
UPDATE Klanten SET SbiCodeID = 476 WHERE SbiCodeID = 478
UPDATE Klanten SET SbiCodeID = 482 WHERE SbiCodeID = 483
UPDATE Klanten SET SbiCodeID = 482 WHERE SbiCodeID = 484
UPDATE Klanten SET SbiCodeID = 485 WHERE SbiCodeID = 486
UPDATE Klanten SET SbiCodeID = 485 WHERE SbiCodeID = 487
UPDATE Klanten SET SbiCodeID = 493 WHERE SbiCodeID = 494
UPDATE Klanten SET SbiCodeID = 493 WHERE SbiCodeID = 495
UPDATE Klanten SET SbiCodeID = 498 WHERE SbiCodeID = 499
UPDATE Klanten SET SbiCodeID = 498 WHERE SbiCodeID = 500
UPDATE Klanten SET SbiCodeID = 515 WHERE SbiCodeID = 516
UPDATE Klanten SET SbiCodeID = 515 WHERE SbiCodeID = 517
UPDATE Klanten SET SbiCodeID = 515 WHERE SbiCodeID = 518
UPDATE Klanten SET SbiCodeID = 526 WHERE SbiCodeID = 527
UPDATE Klanten SET SbiCodeID = 526 WHERE SbiCodeID = 528
UPDATE Klanten SET SbiCodeID = 526 WHERE SbiCodeID = 529
UPDATE Klanten SET SbiCodeID = 531 WHERE SbiCodeID = 532
UPDATE Klanten SET SbiCodeID = 531 WHERE SbiCodeID = 533
UPDATE Klanten SET SbiCodeID = 531 WHERE SbiCodeID = 534
UPDATE Klanten SET SbiCodeID = 531 WHERE SbiCodeID = 535
UPDATE Klanten SET SbiCodeID = 531 WHERE SbiCodeID = 536
UPDATE Klanten SET SbiCodeID = 531 WHERE SbiCodeID = 537
UPDATE Klanten SET SbiCodeID = 531 WHERE SbiCodeID = 538
UPDATE Klanten SET SbiCodeID = 531 WHERE SbiCodeID = 539
UPDATE Klanten SET SbiCodeID = 540 WHERE SbiCodeID = 541
UPDATE Klanten SET SbiCodeID = 540 WHERE SbiCodeID = 542
UPDATE Klanten SET SbiCodeID = 540 WHERE SbiCodeID = 543
UPDATE Klanten SET SbiCodeID = 544 WHERE SbiCodeID = 545
UPDATE Klanten SET SbiCodeID = 544 WHERE SbiCodeID = 546
UPDATE Klanten SET SbiCodeID = 544 WHERE SbiCodeID = 547
UPDATE Klanten SET SbiCodeID = 544 WHERE SbiCodeID = 548
UPDATE Klanten SET SbiCodeID = 544 WHERE SbiCodeID = 549
UPDATE Klanten SET SbiCodeID = 544 WHERE SbiCodeID = 550
UPDATE Klanten SET SbiCodeID = 544 WHERE SbiCodeID = 551
UPDATE Klanten SET SbiCodeID = 544 WHERE SbiCodeID = 552
UPDATE Klanten SET SbiCodeID = 553 WHERE SbiCodeID = 554
UPDATE Klanten SET SbiCodeID = 553 WHERE SbiCodeID = 555
UPDATE Klanten SET SbiCodeID = 553 WHERE SbiCodeID = 556
UPDATE Klanten SET SbiCodeID = 553 WHERE SbiCodeID = 557
UPDATE Klanten SET SbiCodeID = 558 WHERE SbiCodeID = 559
UPDATE Klanten SET SbiCodeID = 558 WHERE SbiCodeID = 560
UPDATE Klanten SET SbiCodeID = 558 WHERE SbiCodeID = 561
UPDATE Klanten SET SbiCodeID = 558 WHERE SbiCodeID = 562
UPDATE Klanten SET SbiCodeID = 558 WHERE SbiCodeID = 563
UPDATE Klanten SET SbiCodeID = 564 WHERE SbiCodeID = 565
UPDATE Klanten SET SbiCodeID = 564 WHERE SbiCodeID = 566
UPDATE Klanten SET SbiCodeID = 568 WHERE SbiCodeID = 569
UPDATE Klanten SET SbiCodeID = 568 WHERE SbiCodeID = 570
UPDATE Klanten SET SbiCodeID = 568 WHERE SbiCodeID = 571
UPDATE Klanten SET SbiCodeID = 572 WHERE SbiCodeID = 573
UPDATE Klanten SET SbiCodeID = 572 WHERE SbiCodeID = 574
UPDATE Klanten SET SbiCodeID = 576 WHERE SbiCodeID = 577
UPDATE Klanten SET SbiCodeID = 576 WHERE SbiCodeID = 578
UPDATE Klanten SET SbiCodeID = 580 WHERE SbiCodeID = 581
UPDATE Klanten SET SbiCodeID = 580 WHERE SbiCodeID = 582
UPDATE Klanten SET SbiCodeID = 580 WHERE SbiCodeID = 583
UPDATE Klanten SET SbiCodeID = 580 WHERE SbiCodeID = 584
UPDATE Klanten SET SbiCodeID = 580 WHERE SbiCodeID = 585
UPDATE Klanten SET SbiCodeID = 580 WHERE SbiCodeID = 586
UPDATE Klanten SET SbiCodeID = 580 WHERE SbiCodeID = 587
UPDATE Klanten SET SbiCodeID = 580 WHERE SbiCodeID = 588
UPDATE Klanten SET SbiCodeID = 589 WHERE SbiCodeID = 590
UPDATE Klanten SET SbiCodeID = 589 WHERE SbiCodeID = 591
UPDATE Klanten SET SbiCodeID = 589 WHERE SbiCodeID = 592
UPDATE Klanten SET SbiCodeID = 593 WHERE SbiCodeID = 594
UPDATE Klanten SET SbiCodeID = 593 WHERE SbiCodeID = 595
UPDATE Klanten SET SbiCodeID = 593 WHERE SbiCodeID = 596
UPDATE Klanten SET SbiCodeID = 593 WHERE SbiCodeID = 597
UPDATE Klanten SET SbiCodeID = 593 WHERE SbiCodeID = 598
UPDATE Klanten SET SbiCodeID = 593 WHERE SbiCodeID = 599
UPDATE Klanten SET SbiCodeID = 593 WHERE SbiCodeID = 600
UPDATE Klanten SET SbiCodeID = 601 WHERE SbiCodeID = 602
UPDATE Klanten SET SbiCodeID = 601 WHERE SbiCodeID = 603
UPDATE Klanten SET SbiCodeID = 601 WHERE SbiCodeID = 604
UPDATE Klanten SET SbiCodeID = 601 WHERE SbiCodeID = 605
UPDATE Klanten SET SbiCodeID = 606 WHERE SbiCodeID = 607
UPDATE Klanten SET SbiCodeID = 606 WHERE SbiCodeID = 608
UPDATE Klanten SET SbiCodeID = 606 WHERE SbiCodeID = 609
UPDATE Klanten SET SbiCodeID = 606 WHERE SbiCodeID = 610
UPDATE Klanten SET SbiCodeID = 611 WHERE SbiCodeID = 612
UPDATE Klanten SET SbiCodeID = 638 WHERE SbiCodeID = 639
UPDATE Klanten SET SbiCodeID = 638 WHERE SbiCodeID = 640
UPDATE Klanten SET SbiCodeID = 642 WHERE SbiCodeID = 643
UPDATE Klanten SET SbiCodeID = 642 WHERE SbiCodeID = 644
UPDATE Klanten SET SbiCodeID = 645 WHERE SbiCodeID = 646
UPDATE Klanten SET SbiCodeID = 645 WHERE SbiCodeID = 647
UPDATE Klanten SET SbiCodeID = 664 WHERE SbiCodeID = 665
UPDATE Klanten SET SbiCodeID = 664 WHERE SbiCodeID = 666
UPDATE Klanten SET SbiCodeID = 670 WHERE SbiCodeID = 671
UPDATE Klanten SET SbiCodeID = 670 WHERE SbiCodeID = 672
UPDATE Klanten SET SbiCodeID = 679 WHERE SbiCodeID = 680
UPDATE Klanten SET SbiCodeID = 679 WHERE SbiCodeID = 681
UPDATE Klanten SET SbiCodeID = 685 WHERE SbiCodeID = 686
UPDATE Klanten SET SbiCodeID = 685 WHERE SbiCodeID = 687
UPDATE Klanten SET SbiCodeID = 685 WHERE SbiCodeID = 688
UPDATE Klanten SET SbiCodeID = 701 WHERE SbiCodeID = 702
UPDATE Klanten SET SbiCodeID = 701 WHERE SbiCodeID = 703
UPDATE Klanten SET SbiCodeID = 701 WHERE SbiCodeID = 704
UPDATE Klanten SET SbiCodeID = 701 WHERE SbiCodeID = 705
UPDATE Klanten SET SbiCodeID = 765 WHERE SbiCodeID = 766
UPDATE Klanten SET SbiCodeID = 765 WHERE SbiCodeID = 767
UPDATE Klanten SET SbiCodeID = 821 WHERE SbiCodeID = 822
UPDATE Klanten SET SbiCodeID = 821 WHERE SbiCodeID = 823
UPDATE Klanten SET SbiCodeID = 821 WHERE SbiCodeID = 824
UPDATE Klanten SET SbiCodeID = 833 WHERE SbiCodeID = 834
UPDATE Klanten SET SbiCodeID = 833 WHERE SbiCodeID = 835
UPDATE Klanten SET SbiCodeID = 848 WHERE SbiCodeID = 849
UPDATE Klanten SET SbiCodeID = 848 WHERE SbiCodeID = 850
UPDATE Klanten SET SbiCodeID = 848 WHERE SbiCodeID = 851
UPDATE Klanten SET SbiCodeID = 880 WHERE SbiCodeID = 881
UPDATE Klanten SET SbiCodeID = 880 WHERE SbiCodeID = 882
UPDATE Klanten SET SbiCodeID = 935 WHERE SbiCodeID = 936
UPDATE Klanten SET SbiCodeID = 935 WHERE SbiCodeID = 937
UPDATE Klanten SET SbiCodeID = 949 WHERE SbiCodeID = 950
UPDATE Klanten SET SbiCodeID = 949 WHERE SbiCodeID = 951
UPDATE Klanten SET SbiCodeID = 955 WHERE SbiCodeID = 956
UPDATE Klanten SET SbiCodeID = 955 WHERE SbiCodeID = 957
UPDATE Klanten SET SbiCodeID = 955 WHERE SbiCodeID = 958
UPDATE Klanten SET SbiCodeID = 1098 WHERE SbiCodeID = 1099
UPDATE Klanten SET SbiCodeID = 1098 WHERE SbiCodeID = 1100
UPDATE Klanten SET SbiCodeID = 1112 WHERE SbiCodeID = 1113
UPDATE Klanten SET SbiCodeID = 1112 WHERE SbiCodeID = 1114
UPDATE Klanten SET SbiCodeID = 1112 WHERE SbiCodeID = 1115
UPDATE Klanten SET SbiCodeID = 1112 WHERE SbiCodeID = 1116
UPDATE Klanten SET SbiCodeID = 1117 WHERE SbiCodeID = 1118
UPDATE Klanten SET SbiCodeID = 1117 WHERE SbiCodeID = 1119
UPDATE Klanten SET SbiCodeID = 1122 WHERE SbiCodeID = 1123
UPDATE Klanten SET SbiCodeID = 1122 WHERE SbiCodeID = 1124
UPDATE Klanten SET SbiCodeID = 1122 WHERE SbiCodeID = 1125
UPDATE Klanten SET SbiCodeID = 1122 WHERE SbiCodeID = 1126
UPDATE Klanten SET SbiCodeID = 1122 WHERE SbiCodeID = 1127
UPDATE Klanten SET SbiCodeID = 1144 WHERE SbiCodeID = 1145
UPDATE Klanten SET SbiCodeID = 1144 WHERE SbiCodeID = 1146
UPDATE Klanten SET SbiCodeID = 1147 WHERE SbiCodeID = 1148
UPDATE Klanten SET SbiCodeID = 1147 WHERE SbiCodeID = 1149
UPDATE Klanten SET SbiCodeID = 1151 WHERE SbiCodeID = 1152
UPDATE Klanten SET SbiCodeID = 1151 WHERE SbiCodeID = 1153
UPDATE Klanten SET SbiCodeID = 1192 WHERE SbiCodeID = 1193
UPDATE Klanten SET SbiCodeID = 1192 WHERE SbiCodeID = 1194
UPDATE Klanten SET SbiCodeID = 1259 WHERE SbiCodeID = 1260
UPDATE Klanten SET SbiCodeID = 1259 WHERE SbiCodeID = 1261
UPDATE Klanten SET SbiCodeID = 1259 WHERE SbiCodeID = 1262
UPDATE Klanten SET SbiCodeID = 1259 WHERE SbiCodeID = 1263
UPDATE Klanten SET SbiCodeID = 1259 WHERE SbiCodeID = 1264
UPDATE Klanten SET SbiCodeID = 1259 WHERE SbiCodeID = 1265
UPDATE Klanten SET SbiCodeID = 1259 WHERE SbiCodeID = 1266
UPDATE Klanten SET SbiCodeID = 1259 WHERE SbiCodeID = 1267
UPDATE Klanten SET SbiCodeID = 1290 WHERE SbiCodeID = 1291
UPDATE Klanten SET SbiCodeID = 1290 WHERE SbiCodeID = 1292
UPDATE Klanten SET SbiCodeID = 1301 WHERE SbiCodeID = 1302
UPDATE Klanten SET SbiCodeID = 1301 WHERE SbiCodeID = 1303
UPDATE Klanten SET SbiCodeID = 1334 WHERE SbiCodeID = 1335
UPDATE Klanten SET SbiCodeID = 1334 WHERE SbiCodeID = 1336
UPDATE Klanten SET SbiCodeID = 1354 WHERE SbiCodeID = 1355
UPDATE Klanten SET SbiCodeID = 1354 WHERE SbiCodeID = 1356
UPDATE Klanten SET SbiCodeID = 1369 WHERE SbiCodeID = 1370
UPDATE Klanten SET SbiCodeID = 1369 WHERE SbiCodeID = 1371
UPDATE Klanten SET SbiCodeID = 1404 WHERE SbiCodeID = 1405
UPDATE Klanten SET SbiCodeID = 1404 WHERE SbiCodeID = 1406
UPDATE Klanten SET SbiCodeID = 1404 WHERE SbiCodeID = 1407
UPDATE Klanten SET SbiCodeID = 1446 WHERE SbiCodeID = 1447
UPDATE Klanten SET SbiCodeID = 1446 WHERE SbiCodeID = 1448
UPDATE Klanten SET SbiCodeID = 1453 WHERE SbiCodeID = 1454
UPDATE Klanten SET SbiCodeID = 1453 WHERE SbiCodeID = 1455
UPDATE Klanten SET SbiCodeID = 1453 WHERE SbiCodeID = 1456
UPDATE Klanten SET SbiCodeID = 1453 WHERE SbiCodeID = 1457
UPDATE Klanten SET SbiCodeID = 1453 WHERE SbiCodeID = 1458
UPDATE Klanten SET SbiCodeID = 1459 WHERE SbiCodeID = 1460
UPDATE Klanten SET SbiCodeID = 1459 WHERE SbiCodeID = 1461
UPDATE Klanten SET SbiCodeID = 1464 WHERE SbiCodeID = 1465
UPDATE Klanten SET SbiCodeID = 1464 WHERE SbiCodeID = 1466
UPDATE Klanten SET SbiCodeID = 1472 WHERE SbiCodeID = 1473
UPDATE Klanten SET SbiCodeID = 1472 WHERE SbiCodeID = 1474
UPDATE Klanten SET SbiCodeID = 1481 WHERE SbiCodeID = 1482
UPDATE Klanten SET SbiCodeID = 1481 WHERE SbiCodeID = 1483
UPDATE Klanten SET SbiCodeID = 1488 WHERE SbiCodeID = 1489
UPDATE Klanten SET SbiCodeID = 1488 WHERE SbiCodeID = 1490
UPDATE Klanten SET SbiCodeID = 1493 WHERE SbiCodeID = 1494
UPDATE Klanten SET SbiCodeID = 1493 WHERE SbiCodeID = 1495
UPDATE Klanten SET SbiCodeID = 1499 WHERE SbiCodeID = 1500
UPDATE Klanten SET SbiCodeID = 1499 WHERE SbiCodeID = 1501
UPDATE Klanten SET SbiCodeID = 1502 WHERE SbiCodeID = 1503
UPDATE Klanten SET SbiCodeID = 1502 WHERE SbiCodeID = 1504
UPDATE Klanten SET SbiCodeID = 1517 WHERE SbiCodeID = 1518
UPDATE Klanten SET SbiCodeID = 1517 WHERE SbiCodeID = 1519
UPDATE Klanten SET SbiCodeID = 1520 WHERE SbiCodeID = 1521
UPDATE Klanten SET SbiCodeID = 1520 WHERE SbiCodeID = 1522
UPDATE Klanten SET SbiCodeID = 1523 WHERE SbiCodeID = 1524
UPDATE Klanten SET SbiCodeID = 1523 WHERE SbiCodeID = 1525
UPDATE Klanten SET SbiCodeID = 1523 WHERE SbiCodeID = 1526
UPDATE Klanten SET SbiCodeID = 1523 WHERE SbiCodeID = 1527
UPDATE Klanten SET SbiCodeID = 1535 WHERE SbiCodeID = 1536
UPDATE Klanten SET SbiCodeID = 1535 WHERE SbiCodeID = 1537
UPDATE Klanten SET SbiCodeID = 1630 WHERE SbiCodeID = 1631
UPDATE Klanten SET SbiCodeID = 1630 WHERE SbiCodeID = 1632
UPDATE Klanten SET SbiCodeID = 1630 WHERE SbiCodeID = 1633");

			// Removes the listed codes from `tblSbiCodes` after the client rows have been moved
			// off the source IDs above. The values are written as unquoted numbers, unlike the
			// quoted codes in the guard and the next step, so the database compares `Code` against
			// numeric literals. The list ends with 952403, the marker the guard looks for, so this
			// statement is what makes a repeated call return early. Changing or trimming this list
			// without keeping that entry would make the whole migration run again on every call.
			database.ExecSQL(@"DELETE FROM tblSbiCodes WHERE Code in (011301,011302,011901,011909,012801,012802,013001,013002,016401,016402,016403,081201,081202,104101,104102,108401
,108402,108501,108502,110101,110102,131001,131002,131003,131004,131005,131006,131009,132001,132002,132003,132004,132009,151101,151102,162901,162902
,181401,181402,182001,182002,182003,191001,191002,201301,201302,201491,201499,205101,205102,205901,205902,205903,212001,212002,221101,221102,222301
,222302,235201,235202,245101,245102,259301,259302,261101,261109,263001,263002,267001,267002,273101,273102,281101,281102,283001,283002,293201,293202
,303001,303002,309101,309102,309201,309202,310121,310122,310901,310902,325021,325022,325029,331102,331103,331104,331211,331212,331213,331214,331215
,331216,331217,331219,331221,331222,331223,331231,331232,331233,331234,331235,331236,331237,331239,331301,331302,331303,331304,331401,331402,331403
,331404,331405,331501,331502,331701,331702,331703,331901,331902,332102,332103,332211,332212,332213,332214,332215,332216,332217,332219,332221,332222
,332223,332231,332233,332234,332235,332236,332237,332239,332302,332303,332304,332305,332401,332402,332403,332405,332902,382201,382202,383101,383102
,383201,383202,422101,422102,429901,429902,432101,432102,432901,432902,432909,439991,439992,439993,439999,463201,463202,464991,464992,464999,466501
,466502,466991,466992,466999,467691,467699,475301,475302,475961,475969,476201,476202,476203,581101,581102,591201,591202,591203,591204,591301,591302
,592001,592002,592003,592004,592009,620101,620102,620201,620202,620901,620909,652001,652002,711201,711202,711203,711204,711205,711206,711207,711208
,731101,731102,742011,742012,773991,773999,799001,799002,812201,812202,843002,843003,843004,861031,861032,862211,862212,862213,862214,862219,862221
,862222,862321,862322,869191,869199,869291,869299,872001,872002,873011,873012,879011,879012,879021,879022,889921,889922,889931,889932,889991,889993
,889994,889999,900301,900302,952401,952402,952403)");

			// Runs last and clears `HasChildren` on shorter codes, four or five characters, that
			// are given as quoted strings. These include the prefixes of codes removed just above.
			// For example, the deleted 011301 and 011302 begin with '0113', 201491 and 201499
			// begin with '20149', and 952401 to 952403 begin with '9524'. Rows whose code is not
			// in this list keep their current `HasChildren` value. This step does not check
			// whether any longer codes remain under these prefixes; it sets the flag to 0 for each
			// listed code unconditionally.
			database.ExecSQL(@"UPDATE tblSbiCodes SET HasChildren = 0 WHERE Code in ('0113','0119','0128','0130','0164','0812','1041','1084','1085','1101','1310','1320','1511','1629','1814'
,'1820','1910','2013','20149','2051','2059','2120','2211','2223','2352','2451','2593','2611','2630','2670','2731','2811','2830','2932','3030','3091','3092'
,'31012','3109','32502','3311','33121','33122','33123','3313','3314','3315','3317','3319','3321','33221','33222','33223','3323','3324','3329','3822','3831'
,'3832','4221','4299','4321','4329','43999','4632','46499','4665','46699','46769','4753','47596','4762','5811','5912','5913','5920','6201','6202','6209'
,'6520','7112','7311','74201','77399','7990','8122','8430','86103','86221','86222','86232','86919','86929','8720','87301','87901','87902','88992','88993'
,'88999','9003','9524')");
		}
	}
}
