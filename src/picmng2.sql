-- 写真マネージャ2 データベース（picmng2.db）の作成スクリプト
-- 列の並びは各クラスの INSERT ... VALUES の順
CREATE TABLE picgroup (
    group_id        VARCHAR(5) PRIMARY KEY,
    path            VARCHAR(255),
    parent_group_id VARCHAR(5),
    group_name      VARCHAR(50),
    group_date      DATETIME,
    status          VARCHAR(1),
    hidden_flag     VARCHAR(1),
    owner_id        VARCHAR(10),
    private_flag    VARCHAR(1),
    comment         VARCHAR(255),
    create_date     DATETIME,
    update_date     DATETIME
);

CREATE TABLE picture (
    picture_id       VARCHAR(255) PRIMARY KEY,
    preview_id       VARCHAR(10),
    width            SMALLINT,
    height           SMALLINT,
    modify_date_time DATETIME,
    talk_date_time   DATETIME,
    angle            SMALLINT,
    disp_method      VARCHAR(1),
    print_count      INTEGER,
    status           VARCHAR(1),
    comment          VARCHAR(255),
    group_id         VARCHAR(5)
);

CREATE TABLE owner (
    owner_id       VARCHAR(10) PRIMARY KEY,
    owner_name     VARCHAR(10),
    owner_password VARCHAR(10),
    root_flag      VARCHAR(1)
);

CREATE TABLE autoimport (
    import_path        VARCHAR(255) PRIMARY KEY,
    import_method      VARCHAR(10),
    owner_id           VARCHAR(10),
    group_name_method  VARCHAR(20),
    preview_make_flag  VARCHAR(1),
    imported_grp_check VARCHAR(1),
    get_date_flag      VARCHAR(1)
);

-- 最初の管理者（所有者メンテナンスと初期化に使う）
INSERT INTO owner VALUES('admin', '管理者', 'admin', '1');
