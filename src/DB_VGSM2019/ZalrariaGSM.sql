-- Схема базы ZalrariaGSM (версия 2.0) для заменителя Jet поверх SQLite.
-- Имена - в написании, которое чаще всего встречается в SQL программы.
-- Поля Да/Нет объявлены BOOLEAN (0 = False, 1 = True); счётчики - INTEGER PRIMARY KEY AUTOINCREMENT.
-- Приборов в базе нет; База.ВерсияБазы = '2.0'.

CREATE TABLE База (
    ВерсияБазы              TEXT
);

CREATE TABLE Приборы (
    КодПРИБОРА              INTEGER PRIMARY KEY AUTOINCREMENT,
    ПорядковыйНомер         INTEGER NOT NULL DEFAULT 0,
    ТипПрибора              INTEGER NOT NULL DEFAULT 10,   -- код ConvTypeDeviceTextToDig (206 = MIRAVIO - ДОМ GSM)
    НомерПрибора            TEXT    DEFAULT '00',
    ТелефонПрибора          TEXT    DEFAULT '',            -- как введён
    ТелефонПрибораЦифры     TEXT    DEFAULT '',            -- только цифры (GetOnlyDigitInStr)
    Примечание              TEXT    DEFAULT '',
    -- дополнительные параметры GSM (GetAddParams1OfDev / UpdateDeviceAdditnlParms)
    РазрВхЗвонков           BOOLEAN NOT NULL DEFAULT 0,
    ПовторЗвонков           INTEGER NOT NULL DEFAULT 1,
    Пароль                  TEXT    DEFAULT '00000',
    ИнтервалПередачи        INTEGER NOT NULL DEFAULT 0,    -- минуты, сообщение «прибор работает»
    USSD                    TEXT    DEFAULT '',
    -- параметры прибора (GetAddParams2OfDev / UpdateAddParms1Device), хранятся как 3-индекс / 2-индекс
    ВремОткрДвериТД         INTEGER NOT NULL DEFAULT 0,
    ЗадерПостОхр            INTEGER NOT NULL DEFAULT 0,
    ЗадерТревНарушШС        INTEGER NOT NULL DEFAULT 0,
    ЗадерОпрПожЗон          INTEGER NOT NULL DEFAULT 0,
    РеакШСНаСрабИзв         INTEGER NOT NULL DEFAULT 0,
    КонтрЦепВншОпов         BOOLEAN NOT NULL DEFAULT 0,
    КонтрВнешнРИП           BOOLEAN NOT NULL DEFAULT 0,
    -- реле: тип и маска зон (бит N - зона с ПорядковыйНомер N+1)
    ТипРеле1                INTEGER NOT NULL DEFAULT 1,
    ТипРеле2                INTEGER NOT NULL DEFAULT 0,
    ТипРеле3                INTEGER NOT NULL DEFAULT 10,
    ТипРеле4                INTEGER NOT NULL DEFAULT 14,
    Реле1                   INTEGER NOT NULL DEFAULT 0,
    Реле2                   INTEGER NOT NULL DEFAULT 0,
    Реле3                   INTEGER NOT NULL DEFAULT 0,
    Реле4                   INTEGER NOT NULL DEFAULT 0,
    Double                  BOOLEAN NOT NULL DEFAULT 0,
    AlternLogicRele         BOOLEAN NOT NULL DEFAULT 0,
    -- поля версии 2.0 (миграция 1.1 -> 2.0, mainFormVS.LoadAndDeviceExtras.vb)
    LIVE                    INTEGER DEFAULT 0,
    ТемперМинЗона1          INTEGER DEFAULT 0,
    ТемперМаксЗона1         INTEGER DEFAULT 0,
    ТемперМинЗона2          INTEGER DEFAULT 0,
    ТемперМаксЗона2         INTEGER DEFAULT 0,
    ТемперМинЗона3          INTEGER DEFAULT 0,
    ТемперМаксЗона3         INTEGER DEFAULT 0,
    ТемперТермстаблзатра    INTEGER DEFAULT 0,
    ПривязкаТермстаблзКЗоне INTEGER DEFAULT 0,
    НагревОхлажд            BOOLEAN DEFAULT 0,
    ДоступВыборТермостблзр  BOOLEAN DEFAULT 0,
    ДоступВыборТермЗона1    BOOLEAN DEFAULT 0,
    ДоступВыборТермЗона2    BOOLEAN DEFAULT 0,
    ДоступВыборТермЗона3    BOOLEAN DEFAULT 0
);

CREATE TABLE ТелефоныДозвона (
    КодТелефонаДозвона      INTEGER PRIMARY KEY AUTOINCREMENT,
    КодПрибора              INTEGER NOT NULL,
    ПорядокОбхода           INTEGER NOT NULL DEFAULT 0,    -- 1..10, порядок дозвона
    НомерТелефона           TEXT    DEFAULT '-',           -- "-" = свободная запись
    НомерТелефонаЦифры      TEXT    DEFAULT '-',
    Группа1                 TEXT    DEFAULT '-',           -- S/V/W/Z/-
    Группа2                 TEXT    DEFAULT '-',
    Группа3                 TEXT    DEFAULT '-',
    Группа4                 TEXT    DEFAULT '-',
    Группа5                 TEXT    DEFAULT '-',
    Группа6                 TEXT    DEFAULT '-',
    Группа7                 TEXT    DEFAULT '-',
    Группа8                 TEXT    DEFAULT '-',
    ОбязДоставка            BOOLEAN NOT NULL DEFAULT 0,
    Абонент                 TEXT    DEFAULT ' ',
    НаПульт                 BOOLEAN NOT NULL DEFAULT 0,
    НомерЗоны               TEXT    DEFAULT '0'            -- поле версии 2.0
);

CREATE TABLE Разделы (
    КодРаздела              INTEGER PRIMARY KEY AUTOINCREMENT,
    КодПрибора              INTEGER NOT NULL,
    ПорядковыйНомер         INTEGER NOT NULL DEFAULT 0,    -- 1..4
    ТипРаздела              INTEGER NOT NULL DEFAULT 4,    -- 0 охр, 1 охр-ТД, 2 пож, 3 техн, 4 неисп
    Наименование            TEXT    DEFAULT ' ',
    PART                    INTEGER NOT NULL DEFAULT 0     -- маска зон раздела
);

CREATE TABLE Зоны (
    КодЗоны                 INTEGER PRIMARY KEY AUTOINCREMENT,
    КодПрибора              INTEGER NOT NULL,
    КодРаздела              INTEGER NOT NULL DEFAULT 0,    -- 0 = без раздела
    ПорядковыйНомер         INTEGER NOT NULL DEFAULT 0,    -- 1..N
    ТипЗоны                 INTEGER NOT NULL DEFAULT 4,    -- 0 охр, 1 охр-ТД, 2 пож, 3 техн, 4 неисп (6 - охр с ключами в конфиге)
    Наименование            TEXT    DEFAULT 'Имя зоны',
    SMS                     TEXT    DEFAULT '',
    ЧислоВерификаций        INTEGER NOT NULL DEFAULT 0,    -- пожарная зона: число верификаций
    Т_РазрешЗадерНаВыхВход  BOOLEAN NOT NULL DEFAULT 0,
    Т_ЗадержНаВыход         BOOLEAN NOT NULL DEFAULT 0,
    Т_ТихаяТревога          BOOLEAN NOT NULL DEFAULT 0,
    Т_ТревожКнопка          BOOLEAN NOT NULL DEFAULT 0,
    Т_Автовзятие            BOOLEAN NOT NULL DEFAULT 0,
    Т_ШПНС                  BOOLEAN NOT NULL DEFAULT 0,
    Т_Круглосуточно         BOOLEAN NOT NULL DEFAULT 0,
    Т_КонтрольСнятогоШС     BOOLEAN NOT NULL DEFAULT 0,
    Т_НеиспрВТС             BOOLEAN NOT NULL DEFAULT 0
);

CREATE TABLE Ключи (
    КодКлюча                INTEGER PRIMARY KEY AUTOINCREMENT,
    НомерКлючаВСистеме      INTEGER NOT NULL DEFAULT 0,
    НомерКлючаВПриборе      INTEGER NOT NULL DEFAULT 0,
    ТипКлюча                INTEGER NOT NULL DEFAULT 0,    -- 0 управления, 1 точка доступа
    ИД_КЛЮЧА                TEXT    DEFAULT '',
    ИД_КЛЮЧА_ПОРТАЛ         TEXT    DEFAULT '0',
    ФИО                     TEXT    DEFAULT '',
    КодЗоны                 INTEGER NOT NULL DEFAULT 0,
    КодРаздела              INTEGER NOT NULL DEFAULT 0,
    КодПользователя         INTEGER NOT NULL DEFAULT 0
);

INSERT INTO База (ВерсияБазы) VALUES ('2.0');
