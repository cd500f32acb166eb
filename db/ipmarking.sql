-- Schema and sample data of IP And OP Surgery Marking: procedure categories, the account master,
-- and each hospital's mapping of a category to its IP, IP discount, OP and OP discount accounts.
-- Loading it again starts over from the sample data.
DROP TABLE IF EXISTS fa_account_map, fa_account_master, procedure_category;

CREATE TABLE procedure_category (
    pc_code  varchar(20)  PRIMARY KEY,
    pcc_desc varchar(100) NOT NULL
);

CREATE TABLE fa_account_master (
    nacc_code integer      PRIMARY KEY,
    cacc_desc varchar(100) NOT NULL
);

CREATE TABLE fa_account_map (
    ho_code     varchar(20) NOT NULL,
    pc_code     varchar(20) NOT NULL REFERENCES procedure_category,
    ip_acc      integer REFERENCES fa_account_master,
    ip_disc_acc integer REFERENCES fa_account_master,
    op_acc      integer REFERENCES fa_account_master,
    op_disc_acc integer REFERENCES fa_account_master,
    PRIMARY KEY (ho_code, pc_code)
);

INSERT INTO procedure_category (pc_code, pcc_desc) VALUES
    ('101', 'Appendectomy'), ('102', 'Cardiac Surgery'), ('103', 'Cataract Surgery'),
    ('104', 'Cesarean Section'), ('105', 'Dental Surgery'), ('106', 'ENT Surgery'),
    ('107', 'General Surgery'), ('108', 'Hernia Repair'), ('109', 'Knee Replacement'),
    ('110', 'Laparoscopy'), ('111', 'Neuro Surgery'), ('112', 'Operation Theatre Charges'),
    ('113', 'Orthopaedic Surgery'), ('114', 'Plastic Surgery'), ('115', 'Spine Surgery'),
    ('116', 'Tonsillectomy'), ('117', 'Urology Surgery'), ('118', 'Vascular Surgery');

INSERT INTO fa_account_master (nacc_code, cacc_desc) VALUES
    (4001, 'Surgery Income IP'), (4002, 'Surgery Discount IP'), (4003, 'Surgery Income OP'),
    (4004, 'Surgery Discount OP'), (4005, 'Ward Rent'), (4006, 'Theatre Rent'),
    (4007, 'Consumables Income'), (4008, 'Professional Fees');

INSERT INTO fa_account_map (ho_code, pc_code, ip_acc, ip_disc_acc, op_acc, op_disc_acc) VALUES
    ('H1', '101', 4001, 4002, 4003, 4004),
    ('H1', '112', 4006, NULL, 4006, NULL),
    ('H1', '116', 4001, 4002, NULL, NULL);
