-- kitr.db: the question tables that kitrDB.vb reads, with a small sample.
-- The build runs this file through sqlite3 to make bin/<Configuration>/db/kitr.db.
-- Every table: id in reading order; in each key group `no` runs 1..N in id order;
-- text is '' rather than NULL; wrong2 = '' makes a 2-choice row, otherwise 3 choices.
-- `file` is a clip name without folder or extension: the program adds both.
BEGIN;

CREATE TABLE kitr_target (id INTEGER PRIMARY KEY, partNo INTEGER, subPartNo INTEGER, target TEXT);
CREATE TABLE kitr_target_info (id INTEGER PRIMARY KEY, partNo INTEGER, subPartNo INTEGER, target TEXT, file TEXT);
CREATE TABLE kitr_kiso_tan (id INTEGER PRIMARY KEY, partNo INTEGER, subPartNo INTEGER, itemNo INTEGER, no INTEGER,
  word TEXT, translation TEXT, ipa TEXT, file TEXT, target TEXT, wrong1 TEXT, wrong2 TEXT);
CREATE TABLE kitr_kiso_bun (id INTEGER PRIMARY KEY, partNo INTEGER, subPartNo INTEGER, itemNo INTEGER, no INTEGER,
  sentence TEXT, word TEXT, translation TEXT, file TEXT, wrong1 TEXT, wrong2 TEXT);
CREATE TABLE kitr_teiban_tan (id INTEGER PRIMARY KEY, partNo INTEGER, subPartNo INTEGER, no INTEGER,
  word TEXT, translation TEXT, ipa TEXT, file TEXT, wrong1 TEXT, wrong2 TEXT);
CREATE TABLE kitr_teiban_bun (id INTEGER PRIMARY KEY, partNo INTEGER, subPartNo INTEGER, no INTEGER,
  sentence TEXT, word TEXT, translation TEXT, file TEXT, wrong1 TEXT, wrong2 TEXT);
CREATE TABLE kitr_idiom (id INTEGER PRIMARY KEY, itemNo INTEGER, no INTEGER, initial TEXT,
  sentence TEXT, word TEXT, idiom TEXT, hint TEXT, translation TEXT, file TEXT);
CREATE TABLE kitr_casual_kisoku_pattern (id INTEGER PRIMARY KEY, pattern TEXT);
CREATE TABLE kitr_casual_kisoku (id INTEGER PRIMARY KEY, itemNo INTEGER, no INTEGER,
  sentence TEXT, file TEXT, word TEXT, translation TEXT, explanation TEXT);
CREATE TABLE kitr_casual_kaiwa_scene (id INTEGER PRIMARY KEY, scene TEXT, file TEXT);
CREATE TABLE kitr_casual_kaiwa (id INTEGER PRIMARY KEY, itemNo INTEGER, no INTEGER,
  sentence TEXT, file TEXT, word TEXT, translation TEXT, explanation TEXT);

-- Target sounds of each lesson (part 1 vowels 1..5, part 2 consonants 1..3), at most 8 tokens.
INSERT INTO kitr_target (partNo, subPartNo, target) VALUES
 (1,1,'[æ][e][í][ɑ][ʌ]'), (1,2,'[ɔː][ou][uː]'), (1,3,'[iː][ɑːr][əːr][u]'), (1,4,'[iː][í][uː][u]'),
 (1,5,'[æ][ɑ][ʌ][əːr][ɔː][ou][iː][uː]'), (2,1,'[s][ʃ][b][v][θ]'), (2,2,'[l][r]'),
 (2,3,'[s][ʃ][b][f][v][θ][l][r]');

-- Basic words: part 1 sub 1..4 and part 2 sub 1..2, items 1..3, two words a set.
-- Every wrong answer is itself a word of this table.
INSERT INTO kitr_kiso_tan (partNo, subPartNo, itemNo, no, word, translation, ipa, file, target, wrong1, wrong2) VALUES
 (1,1,1,1,'cat','猫','kǽt','cat','[æ]','cut','hat'),          (1,1,1,2,'cut','切る','kʌ́t','cut','[ʌ]','cat',''),
 (1,1,2,1,'hat','帽子','hǽt','hat','[æ]','hot','cut'),        (1,1,2,2,'hot','熱い','hɑ́t','hot','[ɑ]','hat',''),
 (1,1,3,1,'bad','悪い','bǽd','bad','[æ]','bed','cat'),        (1,1,3,2,'bed','ベッド','béd','bed','[e]','bad',''),
 (1,2,1,1,'law','法律','lɔ́ː','law','[ɔː]','low','ball'),      (1,2,1,2,'low','低い','lóu','low','[ou]','law',''),
 (1,2,2,1,'ball','ボール','bɔ́ːl','ball','[ɔː]','bowl','law'), (1,2,2,2,'bowl','鉢','bóul','bowl','[ou]','ball',''),
 (1,2,3,1,'new','新しい','njúː','new','[uː]','know','low'),   (1,2,3,2,'know','知る','nóu','know','[ou]','new',''),
 (1,3,1,1,'meat','肉','míːt','meat','[iː]','met','food'),     (1,3,1,2,'met','会った','mét','met','[e]','meat',''),
 (1,3,2,1,'food','食べ物','fúːd','food','[uː]','foot','meat'), (1,3,2,2,'foot','足','fút','foot','[u]','food',''),
 (1,3,3,1,'heart','心','hɑ́ːrt','heart','[ɑːr]','hurt','food'), (1,3,3,2,'hurt','傷つける','hə́ːrt','hurt','[əːr]','heart',''),
 (1,4,1,1,'sheep','羊','ʃíːp','sheep','[iː]','ship','fool'),  (1,4,1,2,'ship','船','ʃíp','ship','[í]','sheep',''),
 (1,4,2,1,'fool','愚か者','fúːl','fool','[uː]','full','leave'), (1,4,2,2,'full','いっぱいの','fúl','full','[u]','fool',''),
 (1,4,3,1,'leave','去る','líːv','leave','[iː]','live','sheep'), (1,4,3,2,'live','住む','lív','live','[í]','leave',''),
 (2,1,1,1,'sea','海','síː','sea','[s]','she','sink'),         (2,1,1,2,'she','彼女','ʃíː','she','[ʃ]','sea',''),
 (2,1,2,1,'boat','ボート','bóut','boat','[b]','vote','sea'),   (2,1,2,2,'vote','投票する','vóut','vote','[v]','boat',''),
 (2,1,3,1,'think','考える','θíŋk','think','[θ]','sink','she'), (2,1,3,2,'sink','沈む','síŋk','sink','[s]','think',''),
 (2,2,1,1,'light','光','láit','light','[l]','right','glass'),  (2,2,1,2,'right','右','ráit','right','[r]','light',''),
 (2,2,2,1,'glass','ガラス','glǽs','glass','[l]','grass','light'), (2,2,2,2,'grass','草','grǽs','grass','[r]','glass',''),
 (2,2,3,1,'collect','集める','kəlékt','collect','[l]','correct','grass'), (2,2,3,2,'correct','正しい','kərékt','correct','[r]','collect','');

-- Basic sentences: one per basic word, the word in brackets; the clip shares the word's name.
INSERT INTO kitr_kiso_bun (partNo, subPartNo, itemNo, no, sentence, word, translation, file, wrong1, wrong2)
SELECT partNo, subPartNo, itemNo, no,
  CASE no WHEN 1 THEN 'I heard (' || word || ') clearly.' ELSE 'Say (' || word || ') once more.' END, word,
  CASE no WHEN 1 THEN '「' || translation || '」がはっきり聞こえた。' ELSE '「' || translation || '」をもう一度言って。' END,
  file, wrong1, wrong2
FROM kitr_kiso_tan ORDER BY id;

-- Review words: part 1 sub 1..4 and part 2 sub 1..2; no 1..2 have two choices, no 3..4 three.
INSERT INTO kitr_teiban_tan (partNo, subPartNo, no, word, translation, ipa, file, wrong1, wrong2) VALUES
 (1,1,1,'apple','りんご','ǽpl','t1101','maple',''),      (1,1,2,'river','川','rívər','t1102','liver',''),
 (1,1,3,'light','光','láit','t1103','right','night'),    (1,1,4,'rain','雨','réin','t1104','lane','main'),
 (1,2,1,'coffee','コーヒー','kɔ́ːfi','t1201','copy',''),   (1,2,2,'water','水','wɔ́ːtər','t1202','waiter',''),
 (1,2,3,'bread','パン','bréd','t1203','blade','bride'),  (1,2,4,'fly','飛ぶ','flái','t1204','fry','flag'),
 (1,3,1,'walk','歩く','wɔ́ːk','t1301','work',''),         (1,3,2,'hear','聞く','híər','t1302','hair',''),
 (1,3,3,'road','道','róud','t1303','load','rude'),       (1,3,4,'think','考える','θíŋk','t1304','sink','thing'),
 (1,4,1,'clock','時計','klɑ́k','t1401','crock',''),       (1,4,2,'glove','手袋','glʌ́v','t1402','globe',''),
 (1,4,3,'vest','ベスト','vést','t1403','best','west'),   (1,4,4,'three','3','θríː','t1404','tree','free'),
 (2,1,1,'world','世界','wə́ːrld','t2101','word',''),      (2,1,2,'early','早い','ə́ːrli','t2102','oily',''),
 (2,1,3,'play','遊ぶ','pléi','t2103','pray','pay'),      (2,1,4,'long','長い','lɔ́ːŋ','t2104','wrong','lung'),
 (2,2,1,'collect','集める','kəlékt','t2201','correct',''), (2,2,2,'lead','導く','líːd','t2202','read',''),
 (2,2,3,'flesh','肉','fléʃ','t2203','fresh','fleece'),   (2,2,4,'lock','錠','lɑ́k','t2204','rock','luck');

-- Review sentences: one per review word.
INSERT INTO kitr_teiban_bun (partNo, subPartNo, no, sentence, word, translation, file, wrong1, wrong2)
SELECT partNo, subPartNo, no, 'Please say (' || word || ') slowly.', word,
  '「' || translation || '」とゆっくり言ってください。', 'b' || substr(file, 2), wrong1, wrong2
FROM kitr_teiban_tan ORDER BY id;

-- Idioms: item 1 (verb idioms) 21 initials x 9 = 189 rows, item 2 (adverbial) 15 initials x 7..8 = 112 rows:
-- 301 in all. Each sentence is a frame with ~ for a subject; the typed answer is in brackets.
CREATE TEMP TABLE idiom_frame (itemNo, initial, n, frame, word, idiom, hint, translation);
INSERT INTO idiom_frame VALUES
 (1,'A',9,'~ (asked for) some help.','asked for','ask for','request','～を求める'),
 (1,'B',9,'~ (broke down) in tears.','broke down','break down','lose control','泣き崩れる'),
 (1,'C',9,'~ (called off) the meeting.','called off','call off','cancel','中止する'),
 (1,'D',9,'~ (dropped by) the shop.','dropped by','drop by','visit briefly','立ち寄る'),
 (1,'E',9,'~ (ended up) at home.','ended up','end up','finally be','結局～になる'),
 (1,'F',9,'~ (found out) the truth.','found out','find out','discover','見つけ出す'),
 (1,'G',9,'~ (gave up) smoking.','gave up','give up','stop doing','やめる'),
 (1,'H',9,'~ (handed in) the report.','handed in','hand in','submit','提出する'),
 (1,'I',9,'~ (ironed out) the problem.','ironed out','iron out','settle','解決する'),
 (1,'J',9,'~ (jotted down) the number.','jotted down','jot down','note','書き留める'),
 (1,'K',9,'~ (kept up) with the class.','kept up','keep up','stay level','ついていく'),
 (1,'L',9,'~ (looked after) the dog.','looked after','look after','take care of','世話をする'),
 (1,'M',9,'~ (made up) a story.','made up','make up','invent','作り上げる'),
 (1,'O',9,'~ (owned up) to the mistake.','owned up','own up','confess','白状する'),
 (1,'P',9,'~ (put off) the trip.','put off','put off','postpone','延期する'),
 (1,'R',9,'~ (ran into) an old friend.','ran into','run into','meet by chance','偶然出会う'),
 (1,'S',9,'~ (set up) a new shop.','set up','set up','start','始める'),
 (1,'T',9,'~ (took off) the coat.','took off','take off','remove','脱ぐ'),
 (1,'U',9,'~ (used up) the milk.','used up','use up','finish','使い果たす'),
 (1,'V',9,'~ (vouched for) the new man.','vouched for','vouch for','guarantee','保証する'),
 (1,'W',9,'~ (woke up) early.','woke up','wake up','stop sleeping','目を覚ます'),
 (2,'A',8,'~ left (at once).','at once','at once','immediately','すぐに'),
 (2,'B',8,'~ learned the song (by heart).','by heart','by heart','from memory','暗記して'),
 (2,'C',8,'~ lived (close by).','close by','close by','near','すぐ近くに'),
 (2,'D',8,'~ got better (day by day).','day by day','day by day','gradually','日ごとに'),
 (2,'E',8,'~ called us (every now and then).','every now and then','every now and then','sometimes','時々'),
 (2,'F',8,'~ left the town (for good).','for good','for good','forever','永久に'),
 (2,'H',8,'~ walked (hand in hand).','hand in hand','hand in hand','holding hands','手をつないで'),
 (2,'I',7,'~ arrived (in time).','in time','in time','not late','間に合って'),
 (2,'N',7,'~ paid (next to nothing).','next to nothing','next to nothing','almost nothing','ただ同然で'),
 (2,'O',7,'~ came (on time).','on time','on time','punctually','時間通りに'),
 (2,'R',7,'~ answered (right away).','right away','right away','at once','すぐに'),
 (2,'S',7,'~ had no trouble (so far).','so far','so far','until now','今までのところ'),
 (2,'T',7,'~ spoke (to the point).','to the point','to the point','relevantly','要領よく'),
 (2,'U',7,'~ kept the list (up to date).','up to date','up to date','current','最新の状態に'),
 (2,'W',7,'~ came here (without fail).','without fail','without fail','always','必ず');
CREATE TEMP TABLE subject (k INTEGER PRIMARY KEY, name);
INSERT INTO subject VALUES (1,'I'),(2,'We'),(3,'They'),(4,'Ken'),(5,'Amy'),(6,'Tom'),(7,'Mia'),(8,'Sam'),(9,'You');
INSERT INTO kitr_idiom (itemNo, no, initial, sentence, word, idiom, hint, translation, file)
SELECT itemNo, row_number() OVER w, initial, replace(frame, '~', name), word, idiom, hint, translation,
  printf('%03d', row_number() OVER w)
FROM idiom_frame JOIN subject ON k <= n
WINDOW w AS (PARTITION BY itemNo ORDER BY initial, k)
ORDER BY itemNo, initial, k;

-- Casual rules 1..8, five sentences each (40 rows): a reduced form in a frame, five verb phrases.
CREATE TEMP TABLE rule (itemNo INTEGER PRIMARY KEY, frame, word, meaning, explanation);
INSERT INTO rule VALUES
 (1,'I''m (gonna) ~.','gonna','～するつもり','going to は gonna と短く聞こえる。'),
 (2,'I (wanna) ~.','wanna','～したい','want to は wanna と短く聞こえる。'),
 (3,'I''ve (gotta) ~.','gotta','～しなければ','got to は gotta と短く聞こえる。'),
 (4,'You (oughta) ~.','oughta','～すべき','ought to は oughta と短く聞こえる。'),
 (5,'Please (lemme) ~.','lemme','～させて','let me は lemme と短く聞こえる。'),
 (6,'I (hafta) ~.','hafta','～しなければ','have to は hafta と短く聞こえる。'),
 (7,'I''m (tryna) ~.','tryna','～しようとしている','trying to は tryna と短く聞こえる。'),
 (8,'I (dunno) how to ~.','dunno','～の仕方がわからない','don''t know は dunno と短く聞こえる。');
CREATE TEMP TABLE verb (no INTEGER PRIMARY KEY, phrase, meaning);
INSERT INTO verb VALUES (1,'call you','あなたに電話する'),(2,'help him','彼を手伝う'),(3,'wait here','ここで待つ'),
 (4,'try it','それを試す'),(5,'tell her','彼女に話す');
INSERT INTO kitr_casual_kisoku (itemNo, no, sentence, file, word, translation, explanation)
SELECT itemNo, no, replace(frame, '~', phrase), printf('k%d_%02d', itemNo, no), word,
  verb.meaning || '（' || rule.meaning || '）', explanation
FROM rule JOIN verb ORDER BY itemNo, no;

-- Casual conversation scenes 1..32: scenes 1..6 have eight lines, the others seven (230 rows).
CREATE TEMP TABLE scene (itemNo INTEGER PRIMARY KEY, place, name);
INSERT INTO scene VALUES (1,'airport','空港'),(2,'hotel','ホテル'),(3,'station','駅'),(4,'bank','銀行'),
 (5,'shop','店'),(6,'cafe','カフェ'),(7,'restaurant','レストラン'),(8,'hospital','病院'),(9,'school','学校'),
 (10,'office','会社'),(11,'park','公園'),(12,'museum','博物館'),(13,'library','図書館'),(14,'post office','郵便局'),
 (15,'bus stop','バス停'),(16,'taxi stand','タクシー乗り場'),(17,'theater','劇場'),(18,'gym','ジム'),
 (19,'beach','浜辺'),(20,'market','市場'),(21,'pharmacy','薬局'),(22,'bakery','パン屋'),(23,'zoo','動物園'),
 (24,'stadium','競技場'),(25,'mall','ショッピングモール'),(26,'party','パーティー'),(27,'car park','駐車場'),
 (28,'farm','農場'),(29,'harbor','港'),(30,'temple','寺'),(31,'city hall','市役所'),(32,'barber','床屋');
CREATE TEMP TABLE line (no INTEGER PRIMARY KEY, frame, word, translation, explanation);
INSERT INTO line VALUES
 (1,'Excuse me, (where''s) the ~?','where''s','すみません、~はどこですか？','where is は where''s と縮めて言う。'),
 (2,'How do I (get to) the ~?','get to','~へはどう行けばいいですか？','get to ～ で「～に着く」。'),
 (3,'Is the ~ (far from) here?','far from','~はここから遠いですか？','far from ～ で「～から遠い」。'),
 (4,'What time does the ~ (open)?','open','~は何時に開きますか？','open は「開く」。'),
 (5,'I''m (looking for) the ~.','looking for','~を探しています。','look for ～ で「～を探す」。'),
 (6,'Let''s (meet at) the ~.','meet at','~で会いましょう。','meet at ～ で「～で会う」。'),
 (7,'I (left my) bag at the ~.','left my','~にかばんを忘れました。','left my ～ で「～を置き忘れた」。'),
 (8,'See you (at the) ~.','at the','~でまたね。','at the はつながって短く聞こえる。');
INSERT INTO kitr_casual_kaiwa (itemNo, no, sentence, file, word, translation, explanation)
SELECT itemNo, no, replace(frame, '~', place), printf('c%02d_%02d', itemNo, no), word,
  replace(translation, '~', name), explanation
FROM scene JOIN line ON no <= CASE WHEN itemNo <= 6 THEN 8 ELSE 7 END ORDER BY itemNo, no;

COMMIT;
