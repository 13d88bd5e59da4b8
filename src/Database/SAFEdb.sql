-- SAFEdb: schema and seed rows of the tables the add-in reads. SQLite dialect: stubs/SqlServer loads this file at start.
-- Text keys compare without case, as SQL Server's default collation does. Holidays are Excel serial dates (1900 system).
CREATE TABLE GlobalPersistentVariablesTable (VariableName NVARCHAR(100) COLLATE NOCASE PRIMARY KEY, VariableValueDbl FLOAT, VariableValueString NVARCHAR(255));
INSERT INTO GlobalPersistentVariablesTable VALUES ('PersistentCalendarName', 0, 'TARGET'), ('Variable1', 0, ''), ('Variable2', 0, ''), ('Variable3', 0, '');

CREATE TABLE CalendarNames (CalendarNumber INT PRIMARY KEY, CalendarName NVARCHAR(100));
-- The task pane's calendar list: TARGET with its holidays, the others with New Year's Day only (sample data).
INSERT INTO CalendarNames VALUES (1, 'TARGET'),
 (2, 'Argentina (Exchange)'),
 (3, 'Australia'),
 (4, 'Brazil (Exchange)'),
 (5, 'Brazil (Settlement)'),
 (6, 'Canada (Settlement)'),
 (7, 'Canada (Exchange)'),
 (8, 'China'),
 (9, 'China (Exchange)'),
 (10, 'Czech Republic (Exchange)'),
 (11, 'Denmark'),
 (12, 'Finland'),
 (13, 'Germany (Eurex)'),
 (14, 'Germany (Frankfurt)'),
 (15, 'Germany (Settlement)'),
 (16, 'Germany (Xetra)'),
 (17, 'Hong Kong (Exchange)'),
 (18, 'Hungary'),
 (19, 'Iceland (Exchange)'),
 (20, 'India (Exchange)'),
 (21, 'Indonesia (Exchange)'),
 (22, 'Italy (Exchange)'),
 (23, 'Italy (Settlement)'),
 (24, 'Japan'),
 (25, 'Mexican (Exchange)'),
 (26, 'New Zealand'),
 (27, 'Norway'),
 (28, 'Poland'),
 (29, 'Russia (Settlement)'),
 (30, 'Singapore (Exchange)'),
 (31, 'Slovakia (Exchange)'),
 (32, 'South Africa'),
 (33, 'South Korea (Exchange)'),
 (34, 'Sweden'),
 (35, 'Switzerland'),
 (36, 'Taiwan (Exchange)'),
 (37, 'Turkey'),
 (38, 'Ukraine (Exchange)'),
 (39, 'United Kingdom (Exchange)'),
 (40, 'United Kingdom (Metals)'),
 (41, 'United Kingdom (Settlement)'),
 (42, 'United States (Government Bond)'),
 (43, 'United States (NERC)'),
 (44, 'United States (NYSE)'),
 (45, 'United States (Settlement)');
CREATE TABLE Calendars (CalendarNumber INT, Holidays INT, Description NVARCHAR(100));
INSERT INTO Calendars VALUES (1, 45292, 'New Year 2024'), (1, 45380, 'Good Friday 2024'), (1, 45383, 'Easter Monday 2024'),
 (1, 45413, 'Labour Day 2024'), (1, 45651, 'Christmas 2024'), (1, 45652, 'Boxing Day 2024'),
 (1, 45658, 'New Year 2025'), (1, 45765, 'Good Friday 2025'), (1, 45768, 'Easter Monday 2025'),
 (1, 45778, 'Labour Day 2025'), (1, 46016, 'Christmas 2025'), (1, 46017, 'Boxing Day 2025'),
 (1, 46023, 'New Year 2026'), (1, 46115, 'Good Friday 2026'), (1, 46118, 'Easter Monday 2026'),
 (1, 46143, 'Labour Day 2026'), (1, 46381, 'Christmas 2026');
INSERT INTO Calendars SELECT CalendarNumber, Holiday, 'New Year' FROM CalendarNames, (SELECT 45292 AS Holiday UNION SELECT 45658 UNION SELECT 46023) WHERE CalendarNumber > 1;

CREATE TABLE ActuarialTableNames (TableNumber INT PRIMARY KEY, TableName NVARCHAR(100) COLLATE NOCASE, Kind NVARCHAR(50), Year INT, Country NVARCHAR(50),
 Sex NVARCHAR(10), Basis NVARCHAR(50), Provider NVARCHAR(100), Description NVARCHAR(255));
INSERT INTO ActuarialTableNames VALUES
 (1, 'Makeham M', 'Mortality', 2020, 'Sample', 'M', 'Population', 'SAFE sample data', 'Gompertz-Makeham qx, A=0.0005 B=0.00003 c=1.1'),
 (2, 'Makeham F', 'Mortality', 2020, 'Sample', 'F', 'Population', 'SAFE sample data', 'Gompertz-Makeham qx, A=0.0004 B=0.00002 c=1.1');
-- One row per table: qx for ages 0 to 130, times 10^8.
CREATE TABLE ActuarialTableValues (TableNumber INT PRIMARY KEY, Age0 INT, Age1 INT, Age2 INT, Age3 INT, Age4 INT, Age5 INT, Age6 INT, Age7 INT, Age8 INT, Age9 INT, Age10 INT, Age11 INT, Age12 INT, Age13 INT, Age14 INT, Age15 INT, Age16 INT, Age17 INT, Age18 INT, Age19 INT, Age20 INT, Age21 INT, Age22 INT, Age23 INT, Age24 INT, Age25 INT, Age26 INT, Age27 INT, Age28 INT, Age29 INT, Age30 INT, Age31 INT, Age32 INT, Age33 INT, Age34 INT, Age35 INT, Age36 INT, Age37 INT, Age38 INT, Age39 INT, Age40 INT, Age41 INT, Age42 INT, Age43 INT, Age44 INT, Age45 INT, Age46 INT, Age47 INT, Age48 INT, Age49 INT, Age50 INT, Age51 INT, Age52 INT, Age53 INT, Age54 INT, Age55 INT, Age56 INT, Age57 INT, Age58 INT, Age59 INT, Age60 INT, Age61 INT, Age62 INT, Age63 INT, Age64 INT, Age65 INT, Age66 INT, Age67 INT, Age68 INT, Age69 INT, Age70 INT, Age71 INT, Age72 INT, Age73 INT, Age74 INT, Age75 INT, Age76 INT, Age77 INT, Age78 INT, Age79 INT, Age80 INT, Age81 INT, Age82 INT, Age83 INT, Age84 INT, Age85 INT, Age86 INT, Age87 INT, Age88 INT, Age89 INT, Age90 INT, Age91 INT, Age92 INT, Age93 INT, Age94 INT, Age95 INT, Age96 INT, Age97 INT, Age98 INT, Age99 INT, Age100 INT, Age101 INT, Age102 INT, Age103 INT, Age104 INT, Age105 INT, Age106 INT, Age107 INT, Age108 INT, Age109 INT, Age110 INT, Age111 INT, Age112 INT, Age113 INT, Age114 INT, Age115 INT, Age116 INT, Age117 INT, Age118 INT, Age119 INT, Age120 INT, Age121 INT, Age122 INT, Age123 INT, Age124 INT, Age125 INT, Age126 INT, Age127 INT, Age128 INT, Age129 INT, Age130 INT);
INSERT INTO ActuarialTableValues VALUES
 (1,
 53133,53448,53794,54175,54594,55054,55561,56118,56731,57405,58147,58963,59861,60848,61934,
 63128,64442,65888,67478,69227,71150,73266,75594,78154,80970,84068,87476,91224,95346,99881,
 104869,110356,116390,123028,130329,138360,147193,156908,167594,179347,192274,206491,222128,239326,258240,
 279041,301918,327076,354742,385167,418623,455412,495863,540341,589244,643010,702118,767097,838524,917035,
 1003325,1098157,1202367,1316872,1442674,1580870,1732663,1899365,2082410,2283365,2503940,2745996,3011565,3302853,3622259,
 3972387,4356060,4776329,5236492,5740104,6290986,6893239,7551248,8269687,9053524,9908010,10838676,11851307,12951923,14146736,
 15442096,16844430,18360151,19995553,21756683,23649182,25678104,27847702,30161179,32620419,35225681,37975274,40865211,43888863,47036620,
 50295584,53649311,57077647,60556668,64058792,67553067,71005693,74380791,77641431,80750914,83674261,86379852,88841091,91037986,92958456,
 94599221,95966113,97073707,97944245,98605912,99090629,99431623,99661061,99808064,99897318,100000000),
 (2,
 42090,42299,42530,42784,43063,43370,43708,44079,44488,44938,45432,45976,46575,47233,47957,
 48754,49630,50594,51654,52820,54102,55513,57065,58773,60650,62716,64988,67487,70237,73260,
 76587,80245,84270,88697,93566,98922,104813,111292,118420,126259,134882,144366,154797,166270,178889,
 192768,208033,224822,243286,263592,285925,310485,337494,367195,399857,435772,475263,518686,566429,618920,
 676628,740069,809806,886461,970712,1063306,1165060,1276868,1399710,1534661,1682893,1845690,2024456,2220723,2436162,
 2672597,2932014,3216573,3528626,3870721,4245625,4656331,5106074,5598340,6136885,6725736,7369206,8071897,8838702,9674802,
 10585658,11576994,12654774,13825164,15094488,16469161,17955608,19560167,21288960,23147750,25141759,27275466,29552365,31974706,34543189,
 37256650,40111720,43102472,46220085,49452522,52784259,56196091,59665050,63164459,66664181,70131074,73529695,76823268,79974895,82949008,
 85712969,88238748,90504534,92496130,94207965,95643561,96815346,97743757,98455664,98982268,100000000);
-- Improvement scales that the generational layouts read (1-D: table 13; 2-D: tables 48 to 63, one a year): 1% a year
-- at ages 0 to 129, none at 130, so that age stays certain death. Same layout as the qx rows: rates times 10^8.
INSERT INTO ActuarialTableNames VALUES (13, 'Improvement 1%', 'Improvement scale', 2020, 'Sample', 'U', 'Population', 'SAFE sample data', 'qx improvement 1% a year');
INSERT INTO ActuarialTableNames WITH RECURSIVE N(K) AS (SELECT 48 UNION ALL SELECT K + 1 FROM N WHERE K < 63)
 SELECT K, 'Improvement ' || (1972 + K), 'Improvement scale', 1972 + K, 'Sample', 'U', 'Population', 'SAFE sample data', 'qx improvement 1% a year' FROM N;
INSERT INTO ActuarialTableValues SELECT TableNumber,
 1000000,1000000,1000000,1000000,1000000,1000000,1000000,1000000,1000000,1000000,1000000,1000000,1000000,1000000,1000000,
 1000000,1000000,1000000,1000000,1000000,1000000,1000000,1000000,1000000,1000000,1000000,1000000,1000000,1000000,1000000,
 1000000,1000000,1000000,1000000,1000000,1000000,1000000,1000000,1000000,1000000,1000000,1000000,1000000,1000000,1000000,
 1000000,1000000,1000000,1000000,1000000,1000000,1000000,1000000,1000000,1000000,1000000,1000000,1000000,1000000,1000000,
 1000000,1000000,1000000,1000000,1000000,1000000,1000000,1000000,1000000,1000000,1000000,1000000,1000000,1000000,1000000,
 1000000,1000000,1000000,1000000,1000000,1000000,1000000,1000000,1000000,1000000,1000000,1000000,1000000,1000000,1000000,
 1000000,1000000,1000000,1000000,1000000,1000000,1000000,1000000,1000000,1000000,1000000,1000000,1000000,1000000,1000000,
 1000000,1000000,1000000,1000000,1000000,1000000,1000000,1000000,1000000,1000000,1000000,1000000,1000000,1000000,1000000,
 1000000,1000000,1000000,1000000,1000000,1000000,1000000,1000000,1000000,1000000,0
 FROM ActuarialTableNames WHERE Kind = 'Improvement scale';

CREATE TABLE PalettesNames (PaletteName NVARCHAR(50) COLLATE NOCASE, Type NVARCHAR(20) COLLATE NOCASE);
INSERT INTO PalettesNames VALUES ('Blues', 'Sequence'), ('Greens', 'Sequence'), ('Set1', 'Qualitative'), ('Dark2', 'Qualitative'),
 ('RedBlue', 'Divergent'), ('BrownTeal', 'Divergent');
-- Every palette in every size from 1 to 50 colours; ColorIndex orders the colours of one size.
CREATE TABLE PalettesSequence (PaletteName NVARCHAR(50) COLLATE NOCASE, NumberOfColors INT, ColorIndex INT, Red INT, Green INT, Blue INT);
CREATE TABLE PalettesQualitative (PaletteName NVARCHAR(50) COLLATE NOCASE, NumberOfColors INT, ColorIndex INT, Red INT, Green INT, Blue INT);
CREATE TABLE PalettesDivergent (PaletteName NVARCHAR(50) COLLATE NOCASE, NumberOfColors INT, ColorIndex INT, Red INT, Green INT, Blue INT);
-- Sequence and divergent colours run linearly through three anchors (first, middle, last).
CREATE TEMP TABLE Anchors (Kind TEXT, P TEXT, R0 INT, G0 INT, B0 INT, R1 INT, G1 INT, B1 INT, R2 INT, G2 INT, B2 INT);
INSERT INTO Anchors VALUES ('S', 'Blues', 247, 251, 255, 107, 174, 214, 8, 48, 107), ('S', 'Greens', 247, 252, 245, 116, 196, 118, 0, 68, 27),
 ('D', 'RedBlue', 178, 24, 43, 247, 247, 247, 33, 102, 172), ('D', 'BrownTeal', 140, 81, 10, 245, 245, 245, 1, 102, 94);
CREATE TEMP VIEW Ramp AS WITH RECURSIVE N(K) AS (SELECT 1 UNION ALL SELECT K + 1 FROM N WHERE K < 50),
 T AS (SELECT a.*, c.K AS Size, i.K AS Ix, 2.0 * (i.K - 1) / MAX(c.K - 1, 1) AS U FROM Anchors a, N c, N i WHERE i.K <= c.K)
 SELECT Kind, P, Size, Ix, CAST(ROUND(CASE WHEN U <= 1 THEN R0 + (R1 - R0) * U ELSE R1 + (R2 - R1) * (U - 1) END) AS INT) AS R,
 CAST(ROUND(CASE WHEN U <= 1 THEN G0 + (G1 - G0) * U ELSE G1 + (G2 - G1) * (U - 1) END) AS INT) AS G,
 CAST(ROUND(CASE WHEN U <= 1 THEN B0 + (B1 - B0) * U ELSE B1 + (B2 - B1) * (U - 1) END) AS INT) AS B FROM T;
INSERT INTO PalettesSequence SELECT P, Size, Ix, R, G, B FROM Ramp WHERE Kind = 'S' ORDER BY P DESC, Size, Ix;
INSERT INTO PalettesDivergent SELECT P, Size, Ix, R, G, B FROM Ramp WHERE Kind = 'D' ORDER BY P DESC, Size, Ix;
-- Qualitative palettes repeat their eight colours.
CREATE TEMP TABLE Base (P TEXT, I INT, R INT, G INT, B INT);
INSERT INTO Base VALUES ('Set1', 0, 228, 26, 28), ('Set1', 1, 55, 126, 184), ('Set1', 2, 77, 175, 74), ('Set1', 3, 152, 78, 163),
 ('Set1', 4, 255, 127, 0), ('Set1', 5, 255, 255, 51), ('Set1', 6, 166, 86, 40), ('Set1', 7, 247, 129, 191),
 ('Dark2', 0, 27, 158, 119), ('Dark2', 1, 217, 95, 2), ('Dark2', 2, 117, 112, 179), ('Dark2', 3, 231, 41, 138),
 ('Dark2', 4, 102, 166, 30), ('Dark2', 5, 230, 171, 2), ('Dark2', 6, 166, 118, 29), ('Dark2', 7, 102, 102, 102);
INSERT INTO PalettesQualitative WITH RECURSIVE N(K) AS (SELECT 1 UNION ALL SELECT K + 1 FROM N WHERE K < 50)
 SELECT b.P, c.K, i.K, b.R, b.G, b.B FROM N c, N i, Base b WHERE i.K <= c.K AND b.I = (i.K - 1) % 8 ORDER BY b.P DESC, c.K, i.K;
DROP VIEW Ramp;
DROP TABLE Anchors;
DROP TABLE Base;
