-- 账户与出纳凭证。日期以 'yyyy-MM-dd' 文本存放。
CREATE TABLE 账户管理 (
    账户代码 TEXT PRIMARY KEY,
    账户名称 TEXT,
    账户类别 TEXT,
    启用 BOOLEAN,
    日记账调整后余额 REAL
);

CREATE TABLE 出纳凭证 (
    日期 DATE,
    账户代码 TEXT REFERENCES 账户管理 (账户代码),
    借方金额 REAL,
    贷方金额 REAL
);
