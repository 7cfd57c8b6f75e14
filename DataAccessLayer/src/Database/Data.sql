-- Rows a new eTDS2021 database starts with: the first user, the version rows the start-up reads,
-- and the look-up lists the screens and the return file code read (PickCode groups, PeriodType and
-- the salary-detail look-ups). Values come from the program's own code (lists, SysCode maps, texts
-- it compares against); see the comment above each block.

-- First user: LoginId 'admin', password 'admin', AccessLevel 0 (administrator: FrmMDI enables every
-- page for levels other than 1 and 2; frmUserinfo shows 0 as the first user group). QuestIndex -1 =
-- no security question (the upgrade code sets -1 for existing users).
INSERT INTO [UserMaster] ([UserID], [LoginID], [LGPassword], [AccessLevel], [QuestIndex], [QuestAns]) VALUES
    (N'f503980e-13f7-5766-b4f5-a1948272a88a', N'admin', N'admin', 0, -1, N'')
GO
-- Version rows: CurrentBaseVersion is 2700 (modCommon.vb); OldDatabaseRemove reads BaseVersion and
-- GetVersion reads MAX(LiveUpdateNo); frmGuruji adds the etdsLiveUpdate row only when it is missing.
INSERT INTO [BaseVersion] ([BaseVersion], [Desc], [CurVer]) VALUES
    (2700, N'As on 15 Feb, 2026', 2700)
GO
INSERT INTO [etdsLiveUpdate] ([LiveUpdateNo], [Description], [DateOfLiveUpdate]) VALUES (2700, N'Updated as on 15 Feb, 2026', '2026-02-15')
GO
-- PickCode 0: newest available version number (FrmRegular/frmRevisedM show a banner when it is above GetVersion).
INSERT INTO [PickCode] ([PickItemID], [PickID], [PickCode], [Text], [Order1], [SysCode], [ItemValue]) VALUES
    (N'4d1f42db-a6a9-5141-b446-81a0578555d0', N'3be097ce-104f-51b9-8fd8-19c97f058275', 0, N'2700', 0, NULL, NULL)
GO
-- PickCode 4: states. Order1 = the state's position (1..37) in the list of GenricClass State that the
-- deductee and deductor screens fill their state lists from (FrmDeducteeMaster saves getStateOrder's
-- SysCode where Order1 = index + 1; export: State.Getstate(Order1)). SysCode = the value stored in
-- DeducteeMaster/OrganizationMaster.State: GenricClass StateRevised's code of the state, which the .tds
-- import stores (GetSysCode of the file's code) and the return files write back (getstatecode: the
-- file's code, 99 for FOREIGN COUNTRY). The group id is the one frmGuruji.UpdateStatesList writes. Texts are the
-- spellings the import code converts to (LAKHSWADEEP, ORISSA, UTTARANCHAL, CHHATISHGARH; State's list holds the same) and the
-- merged name UpdateStatesList sets (StateRevised's separate DAMAN & DIU, 74, has no row).
INSERT INTO [PickCode] ([PickItemID], [PickID], [PickCode], [Text], [Order1], [SysCode], [ItemValue]) VALUES
    (N'49a8a3e9-ce01-5d75-9d41-20b8c128d785', N'B471188E-6D74-4864-AB4E-E5BA52B46644', 4, N'ANDAMAN AND NICOBAR ISLANDS', 1, 21, NULL),
    (N'24ff0dcd-7db1-5e6d-97ed-23579ab7257e', N'B471188E-6D74-4864-AB4E-E5BA52B46644', 4, N'ANDHRA PRADESH', 2, 82, NULL),
    (N'd7354099-5be8-5e3b-bfbe-b0f245976636', N'B471188E-6D74-4864-AB4E-E5BA52B46644', 4, N'ARUNACHAL PRADESH', 3, 75, NULL),
    (N'1605f86c-314a-56c8-88cf-cec177104835', N'B471188E-6D74-4864-AB4E-E5BA52B46644', 4, N'ASSAM', 4, 31, NULL),
    (N'ba9503e5-6751-54da-b090-3120e5ab4e29', N'B471188E-6D74-4864-AB4E-E5BA52B46644', 4, N'BIHAR', 5, 18, NULL),
    (N'c6e42d00-f5ac-5e45-b044-1e34f1c4d373', N'B471188E-6D74-4864-AB4E-E5BA52B46644', 4, N'CHANDIGARH', 6, 50, NULL),
    (N'50786d4f-612b-5982-b550-f210b499c677', N'B471188E-6D74-4864-AB4E-E5BA52B46644', 4, N'DADRA & NAGAR HAVELI AND DAMAN & DIU', 7, 16, NULL),
    (N'ba02f6f4-b683-5755-9e3c-9c98ba8f436b', N'B471188E-6D74-4864-AB4E-E5BA52B46644', 4, N'DELHI', 8, 39, NULL),
    (N'7f22e2f7-3803-5c6a-9f7b-84e9df832bf5', N'B471188E-6D74-4864-AB4E-E5BA52B46644', 4, N'GOA', 9, 77, NULL),
    (N'ea760575-ba41-5cde-85eb-0acc86db9f30', N'B471188E-6D74-4864-AB4E-E5BA52B46644', 4, N'GUJARAT', 10, 49, NULL),
    (N'f8af187c-9175-595e-b761-14a06cbc5d0e', N'B471188E-6D74-4864-AB4E-E5BA52B46644', 4, N'HARYANA', 11, 13, NULL),
    (N'440d6af2-c034-5ac2-86f3-ef00fd4e7533', N'B471188E-6D74-4864-AB4E-E5BA52B46644', 4, N'HIMACHAL PRADESH', 12, 53, NULL),
    (N'0c6aa88a-f6bb-5aac-8510-30fc0ef3e689', N'B471188E-6D74-4864-AB4E-E5BA52B46644', 4, N'JAMMU AND KASHMIR', 13, 6, NULL),
    (N'9fed395b-34c6-58b1-9895-9f7b2bceeac5', N'B471188E-6D74-4864-AB4E-E5BA52B46644', 4, N'KARNATAKA', 14, 64, NULL),
    (N'976936ec-8d66-5edf-b0ce-85e001e0a028', N'B471188E-6D74-4864-AB4E-E5BA52B46644', 4, N'KERALA', 15, 12, NULL),
    (N'e286c704-455b-5f49-8cfb-f8913c5898b0', N'B471188E-6D74-4864-AB4E-E5BA52B46644', 4, N'LAKHSWADEEP', 16, 48, NULL),
    (N'47fd6086-d277-59eb-be01-f16bce4d73f3', N'B471188E-6D74-4864-AB4E-E5BA52B46644', 4, N'MADHYA PRADESH', 17, 8, NULL),
    (N'd3d42ae5-eb09-56fc-a045-a82fe90f3994', N'B471188E-6D74-4864-AB4E-E5BA52B46644', 4, N'MAHARASHTRA', 18, 66, NULL),
    (N'2009a231-52bd-54e4-8c68-73fe6234e837', N'B471188E-6D74-4864-AB4E-E5BA52B46644', 4, N'MANIPUR', 19, 73, NULL),
    (N'08c5f149-e812-52a4-b93a-82da38bae320', N'B471188E-6D74-4864-AB4E-E5BA52B46644', 4, N'MEGHALAYA', 20, 22, NULL),
    (N'04feefe1-b09f-5f99-a007-825570ef3f79', N'B471188E-6D74-4864-AB4E-E5BA52B46644', 4, N'MIZORAM', 21, 62, NULL),
    (N'0876321e-62e9-5d17-93eb-15f9a82eaa94', N'B471188E-6D74-4864-AB4E-E5BA52B46644', 4, N'NAGALAND', 22, 57, NULL),
    (N'3bb932e2-893d-567e-b93d-a8716a9d1b77', N'B471188E-6D74-4864-AB4E-E5BA52B46644', 4, N'ORISSA', 23, 33, NULL),
    (N'deb3e124-7fac-5228-8aa9-ab9bf3facdce', N'B471188E-6D74-4864-AB4E-E5BA52B46644', 4, N'PONDICHERRY', 24, 58, NULL),
    (N'62c2f7d6-a584-5141-9248-60ac9a4784cf', N'B471188E-6D74-4864-AB4E-E5BA52B46644', 4, N'PUNJAB', 25, 56, NULL),
    (N'b08d8b43-3554-5b08-82fd-3241b5264d81', N'B471188E-6D74-4864-AB4E-E5BA52B46644', 4, N'RAJASTHAN', 26, 32, NULL),
    (N'e0e2ea59-78cd-5b35-b348-13e36c76eb57', N'B471188E-6D74-4864-AB4E-E5BA52B46644', 4, N'SIKKIM', 27, 59, NULL),
    (N'e6db698e-8145-58e3-bb53-edc7718e38c6', N'B471188E-6D74-4864-AB4E-E5BA52B46644', 4, N'TAMILNADU', 28, 27, NULL),
    (N'99130fa1-b47b-528f-be72-1159a0266a61', N'B471188E-6D74-4864-AB4E-E5BA52B46644', 4, N'TRIPURA', 29, 35, NULL),
    (N'e07eb992-7eef-52a7-b585-8c6f82cd3edf', N'B471188E-6D74-4864-AB4E-E5BA52B46644', 4, N'UTTAR PRADESH', 30, 47, NULL),
    (N'd95ef806-2dc2-5a3e-a167-94537055e2cf', N'B471188E-6D74-4864-AB4E-E5BA52B46644', 4, N'WEST BENGAL', 31, 43, NULL),
    (N'65d284e9-074f-58e5-a4af-58587827a620', N'B471188E-6D74-4864-AB4E-E5BA52B46644', 4, N'CHHATISHGARH', 32, 9, NULL),
    (N'a3058353-6b94-5597-bde9-7bf56580250a', N'B471188E-6D74-4864-AB4E-E5BA52B46644', 4, N'UTTARANCHAL', 33, 19, NULL),
    (N'7d1cc384-5967-543e-8523-4916ade57eb9', N'B471188E-6D74-4864-AB4E-E5BA52B46644', 4, N'JHARKHAND', 34, 11, NULL),
    (N'd210bb93-f8e6-511a-93b1-47f0e5bc162f', N'B471188E-6D74-4864-AB4E-E5BA52B46644', 4, N'TELANGANA', 35, 156, NULL),
    (N'0310c1e3-923d-5bbc-8503-583604032da7', N'B471188E-6D74-4864-AB4E-E5BA52B46644', 4, N'LADAKH', 36, 157, NULL),
    (N'f81a30b7-bdcd-5118-bef6-c63bea38979e', N'B471188E-6D74-4864-AB4E-E5BA52B46644', 4, N'FOREIGN COUNTRY', 37, 1, NULL)
GO
-- PickCode 18: recipient (deductee) types, Order1 = RecptType + 1, texts and order of GenricClass
-- RecipientType; ItemValue = deductee code of the return (01 company, 02 other than company).
INSERT INTO [PickCode] ([PickItemID], [PickID], [PickCode], [Text], [Order1], [SysCode], [ItemValue]) VALUES
    (N'4724dec9-268c-5612-bc7a-87eebc740583', N'63860a05-62f1-58d7-86a3-7c0c2baeda59', 18, N'Individual', 1, NULL, N'02'),
    (N'21f86816-1ae4-51d9-83d8-4c787e5b49f4', N'63860a05-62f1-58d7-86a3-7c0c2baeda59', 18, N'Resident Non - Corporate', 2, NULL, N'02'),
    (N'9db615e2-65ab-5f96-932e-83f5c74a570a', N'63860a05-62f1-58d7-86a3-7c0c2baeda59', 18, N'Domestic Company', 3, NULL, N'01'),
    (N'39b3c6b8-4ffc-5186-8ab9-21c7cff763a3', N'63860a05-62f1-58d7-86a3-7c0c2baeda59', 18, N'UTI', 4, NULL, N'02'),
    (N'8a35231b-7229-5120-bc36-859b29a6137a', N'63860a05-62f1-58d7-86a3-7c0c2baeda59', 18, N'Life Insurance Corporation', 5, NULL, N'02'),
    (N'bf73f14c-5990-5fb3-95b9-57ae5942dc35', N'63860a05-62f1-58d7-86a3-7c0c2baeda59', 18, N'HUF', 6, NULL, N'02'),
    (N'e83f5846-a979-5e27-9609-a7c208bcb41b', N'63860a05-62f1-58d7-86a3-7c0c2baeda59', 18, N'Firm', 7, NULL, N'02'),
    (N'ffa6ed80-70f3-54bb-a08f-579c56acb91d', N'63860a05-62f1-58d7-86a3-7c0c2baeda59', 18, N'Banking/Financial Institution', 8, NULL, N'02'),
    (N'32297e87-166c-5985-a663-b3baddde4616', N'63860a05-62f1-58d7-86a3-7c0c2baeda59', 18, N'Non-Resident', 9, NULL, N'02'),
    (N'3af53d9a-50b0-5df0-84b2-2c5d4cdea037', N'63860a05-62f1-58d7-86a3-7c0c2baeda59', 18, N'Non-Domestic Company', 10, NULL, N'01'),
    (N'ec9d036a-4229-5e82-856c-e316fc9e0243', N'63860a05-62f1-58d7-86a3-7c0c2baeda59', 18, N'Offshore Fund', 11, NULL, N'02'),
    (N'900176ea-16d2-5f71-88c5-f126fea782b4', N'63860a05-62f1-58d7-86a3-7c0c2baeda59', 18, N'Foreign Institution', 12, NULL, N'02'),
    (N'5f0565c9-dad4-5b0d-9c8f-d6b7712131c4', N'63860a05-62f1-58d7-86a3-7c0c2baeda59', 18, N'Non-Resident HUF', 13, NULL, N'02'),
    (N'94266dc4-bd08-5d9f-907d-de3ecdc4d612', N'63860a05-62f1-58d7-86a3-7c0c2baeda59', 18, N'Co-operative Society', 14, NULL, N'02'),
    (N'0e79aa72-5f1f-5a5a-9573-469d51d22477', N'63860a05-62f1-58d7-86a3-7c0c2baeda59', 18, N'Local Authority', 15, NULL, N'02'),
    (N'c38254f1-4bee-59f3-abb2-ac526173da24', N'63860a05-62f1-58d7-86a3-7c0c2baeda59', 18, N'AOP (except companies as members)', 16, NULL, N'02'),
    (N'26f91d6c-118b-5696-b478-af107b0b4a56', N'63860a05-62f1-58d7-86a3-7c0c2baeda59', 18, N'AOP (companies as members)', 17, NULL, N'02'),
    (N'd2c6ba26-53ed-51e0-92cd-92f5b3467424', N'63860a05-62f1-58d7-86a3-7c0c2baeda59', 18, N'BOI', 18, NULL, N'02'),
    (N'dabd6eb2-ab00-5eeb-937e-100c226f6726', N'63860a05-62f1-58d7-86a3-7c0c2baeda59', 18, N'Artifical Juridical Person', 19, NULL, N'02'),
    (N'5c384146-0b0f-5012-8126-13d39abf67c2', N'63860a05-62f1-58d7-86a3-7c0c2baeda59', 18, N'Others', 20, NULL, N'02')
GO
-- PickCode 35: Form 15G/15H declarant status, Order1 = RecptType, texts and order of GenricClass RecipientType15GH.
INSERT INTO [PickCode] ([PickItemID], [PickID], [PickCode], [Text], [Order1], [SysCode], [ItemValue]) VALUES
    (N'038ea4b5-bae6-56e0-9da7-e3d6716f3d44', N'3b3aba8e-e3f3-5583-8520-c42706fbdd4a', 35, N'Individual', 0, NULL, NULL),
    (N'83eb82cf-95f6-5f8f-9b46-a9a4261cc871', N'3b3aba8e-e3f3-5583-8520-c42706fbdd4a', 35, N'HUF', 1, NULL, NULL),
    (N'bd1b050e-c667-5cb8-8eab-e7d818feb073', N'3b3aba8e-e3f3-5583-8520-c42706fbdd4a', 35, N'AOP/BOI', 2, NULL, NULL),
    (N'3b69d050-b880-5834-9e5a-802f0a0aea84', N'3b3aba8e-e3f3-5583-8520-c42706fbdd4a', 35, N'AOP(trust)', 3, NULL, NULL),
    (N'e6384b3e-ad96-5b78-a694-76c79b3b344b', N'3b3aba8e-e3f3-5583-8520-c42706fbdd4a', 35, N'Local Authority', 4, NULL, NULL),
    (N'5b00ad1d-1e83-5cdb-9360-2411e4a9f612', N'3b3aba8e-e3f3-5583-8520-c42706fbdd4a', 35, N'Artifical Juridical Person', 5, NULL, NULL),
    (N'3ab305e5-e903-5588-8819-2dfbbf2282df', N'3b3aba8e-e3f3-5583-8520-c42706fbdd4a', 35, N'Co-operative Society', 6, NULL, NULL),
    (N'fe0a6a10-e241-5750-93fc-718c70800c39', N'3b3aba8e-e3f3-5583-8520-c42706fbdd4a', 35, N'Co-operative Bank', 7, NULL, NULL),
    (N'a3fd95c9-249e-5c72-9e2f-2344d742b0fd', N'3b3aba8e-e3f3-5583-8520-c42706fbdd4a', 35, N'Private Discretionary Trust', 8, NULL, NULL)
GO
-- PickCode 1: deductor (organisation) types, joined as OrganizationMaster.OrgType = ItemValue;
-- letters and texts of ClsDLOrganization.OrgTyprIndexNum / GenricClass OrgTypeList.
INSERT INTO [PickCode] ([PickItemID], [PickID], [PickCode], [Text], [Order1], [SysCode], [ItemValue]) VALUES
    (N'de304d40-5f26-553a-8ea7-a0fee293b68b', N'6909e2e6-876b-56e2-ad89-009a90432078', 1, N'Central Government', 1, NULL, N'A'),
    (N'66a0cff4-da40-55e4-aa7c-23683aa06ef5', N'6909e2e6-876b-56e2-ad89-009a90432078', 1, N'State Government', 2, NULL, N'S'),
    (N'b97aafe9-c3db-5aae-816d-7228ecf76b50', N'6909e2e6-876b-56e2-ad89-009a90432078', 1, N'Statutory body (Central Govt.)', 3, NULL, N'D'),
    (N'4199f360-4ad6-5f5e-92c3-7e160d56ba7a', N'6909e2e6-876b-56e2-ad89-009a90432078', 1, N'Statutory body (State Govt.)', 4, NULL, N'E'),
    (N'7639452a-edf8-56fa-b7ee-a4de63e61c62', N'6909e2e6-876b-56e2-ad89-009a90432078', 1, N'Autonomous body (Central Govt.)', 5, NULL, N'G'),
    (N'11580532-c7ac-5920-8476-1419fd8cd7b9', N'6909e2e6-876b-56e2-ad89-009a90432078', 1, N'Autonomous body (State Govt.)', 6, NULL, N'H'),
    (N'e3b68575-7208-5cb8-af8d-4e16ed76c34d', N'6909e2e6-876b-56e2-ad89-009a90432078', 1, N'Local Authority (Central Govt.)', 7, NULL, N'L'),
    (N'807ea5e0-ea1a-53ab-858b-b69b8a146b18', N'6909e2e6-876b-56e2-ad89-009a90432078', 1, N'Local Authority (State Govt.)', 8, NULL, N'N'),
    (N'd58d9d15-c0ca-51cd-8523-0ae8cfc7f54d', N'6909e2e6-876b-56e2-ad89-009a90432078', 1, N'Company', 9, NULL, N'K'),
    (N'e40f4533-3334-57ce-bf59-850d830f0695', N'6909e2e6-876b-56e2-ad89-009a90432078', 1, N'Branch / Division of Company', 10, NULL, N'M'),
    (N'82b56afd-bc8a-5eef-b7b2-25beec67a452', N'6909e2e6-876b-56e2-ad89-009a90432078', 1, N'Association of Person (AOP)', 11, NULL, N'P'),
    (N'09d20fbd-1d12-5b0e-9872-7b686e8bb446', N'6909e2e6-876b-56e2-ad89-009a90432078', 1, N'Association of Person (Trust)', 12, NULL, N'T'),
    (N'564cd469-d49b-5d43-9c08-02cd22779fef', N'6909e2e6-876b-56e2-ad89-009a90432078', 1, N'Artificial Juridical Person', 13, NULL, N'J'),
    (N'f3cc87a4-53c7-5012-81d9-a54801f1a641', N'6909e2e6-876b-56e2-ad89-009a90432078', 1, N'Body of Individuals', 14, NULL, N'B'),
    (N'aade2f25-bcda-5330-8889-d54cc545c4b8', N'6909e2e6-876b-56e2-ad89-009a90432078', 1, N'Individual/HUF', 15, NULL, N'Q'),
    (N'd29a8df0-c644-59a8-932d-6124d5136262', N'6909e2e6-876b-56e2-ad89-009a90432078', 1, N'Firm', 16, NULL, N'F')
GO
-- PickCode 24: nature of remittance (27Q), the list modCommon.17 SetTable2013 seeds. SysCode 2026 marks
-- the list the 2026 screens read (PickCode = 24 AND SysCode = 2026); no separate 2026 list is in the code.
INSERT INTO [PickCode] ([PickItemID], [PickID], [PickCode], [Text], [Order1], [SysCode], [ItemValue]) VALUES
    (N'd47325c6-f8d0-538e-b564-24ee6ede1cbc', N'10db885e-1596-5c40-b20d-67e3ec9c39c4', 24, N'ADVERTISEMENT FEE', 1, 2026, NULL),
    (N'17007474-52c4-5de0-b9c2-83b86111f117', N'10db885e-1596-5c40-b20d-67e3ec9c39c4', 24, N'AMC CHARGES', 2, 2026, NULL),
    (N'90051609-4b97-5a1b-b583-ef84798157c6', N'10db885e-1596-5c40-b20d-67e3ec9c39c4', 24, N'ARCHITECTURAL SERVICES', 3, 2026, NULL),
    (N'b1fe27be-26d5-51d3-9fad-837142b97c39', N'10db885e-1596-5c40-b20d-67e3ec9c39c4', 24, N'BANDWIDTH CHARGES', 4, 2026, NULL),
    (N'e4d49b50-bf78-5192-b3a2-c39ed189d47d', N'10db885e-1596-5c40-b20d-67e3ec9c39c4', 24, N'BROKEREAGE CHARGES', 5, 2026, NULL),
    (N'cb7079a4-baca-5981-8b23-fe2b0f11b397', N'10db885e-1596-5c40-b20d-67e3ec9c39c4', 24, N'BUSINESS INCOME OTHER THAN THAT COVERED BY CATEGORIES ABOVE ', 6, 2026, NULL),
    (N'7ef11c74-b1b1-57b9-9ff5-920a9c9a9e01', N'10db885e-1596-5c40-b20d-67e3ec9c39c4', 24, N'CARGO HANDLING SERVICES INSPECTION & LOGISTICS SERVICES', 7, 2026, NULL),
    (N'22b9d2bc-dcba-55bb-9aea-5a80e60e6b47', N'10db885e-1596-5c40-b20d-67e3ec9c39c4', 24, N'CELLULAR ROAMING CHARGES', 8, 2026, NULL),
    (N'f06f6e92-a148-530c-b9ca-b5323caaf854', N'10db885e-1596-5c40-b20d-67e3ec9c39c4', 24, N'CHARTER HIRE CHARGES (SHIPPING)', 9, 2026, NULL),
    (N'1df116d5-d5d2-5d7a-b304-f7545e8334d1', N'10db885e-1596-5c40-b20d-67e3ec9c39c4', 24, N'CLEARING & FORWARDING CHARGES', 10, 2026, NULL),
    (N'd373f510-b3c8-523f-ade7-26a809d63a3f', N'10db885e-1596-5c40-b20d-67e3ec9c39c4', 24, N'COMMISSION', 11, 2026, NULL),
    (N'd173ab0d-3b90-54f1-a5db-904237838e31', N'10db885e-1596-5c40-b20d-67e3ec9c39c4', 24, N'COMMUNICATION CHARGES', 12, 2026, NULL),
    (N'a2a3dc8d-daea-5b62-bed2-7beceaa48251', N'10db885e-1596-5c40-b20d-67e3ec9c39c4', 24, N'CONSULTING SERVICES', 13, 2026, NULL),
    (N'94211049-92b7-5dcb-abc0-f8823ecbfaa3', N'10db885e-1596-5c40-b20d-67e3ec9c39c4', 24, N'DESIGNING FEE', 14, 2026, NULL),
    (N'6abb3484-5d91-590c-9d56-83755f8d2ad6', N'10db885e-1596-5c40-b20d-67e3ec9c39c4', 24, N'DIRECTORS FEES ', 15, 2026, NULL),
    (N'2dec33f3-7751-5c17-bd81-cbe928d353f3', N'10db885e-1596-5c40-b20d-67e3ec9c39c4', 24, N'DIVIDEND', 16, 2026, NULL),
    (N'384d5a2a-0341-5125-9163-e633653f9ee8', N'10db885e-1596-5c40-b20d-67e3ec9c39c4', 24, N'DRILLING', 17, 2026, NULL),
    (N'bae24cab-7503-5588-b08f-526f8b8c4302', N'10db885e-1596-5c40-b20d-67e3ec9c39c4', 24, N'ENGINEERING SERVICES', 18, 2026, NULL),
    (N'537ffd50-9709-5d17-b852-d3520800f94f', N'10db885e-1596-5c40-b20d-67e3ec9c39c4', 24, N'EQUIPMENT RENTAL CHARGES', 19, 2026, NULL),
    (N'd4ee906c-07e0-586b-b28c-167ab7fa93f1', N'10db885e-1596-5c40-b20d-67e3ec9c39c4', 24, N'FABRICATION SERVICES', 20, 2026, NULL),
    (N'94752fe1-2b72-55cb-8a4f-c929c9b11aa3', N'10db885e-1596-5c40-b20d-67e3ec9c39c4', 24, N'FEES FOR TECHNICAL SERVICES/ FEES FOR INCLUDED SERVICES ', 21, 2026, NULL),
    (N'ebd2ed04-889e-5729-adc8-419a9e82cdff', N'10db885e-1596-5c40-b20d-67e3ec9c39c4', 24, N'FREIGHT CHARGES', 22, 2026, NULL),
    (N'4bf1b598-82f1-5f9b-8eb0-932e0fd6ad95', N'10db885e-1596-5c40-b20d-67e3ec9c39c4', 24, N'INCOME FROM IMMOVEABLE PROPERTY', 23, 2026, NULL),
    (N'4551b3a9-a793-503f-9faa-5395bddad751', N'10db885e-1596-5c40-b20d-67e3ec9c39c4', 24, N'INCOME FROM SHIPPING, INLAND WATERWAYS Or AIR TRANSPORT ', 24, 2026, NULL),
    (N'f53a9545-e145-50cd-98ff-8a1dd90d0af6', N'10db885e-1596-5c40-b20d-67e3ec9c39c4', 24, N'INSTALLATION & COMMISSIONING SERVICES', 25, 2026, NULL),
    (N'4b1dfd3b-52d5-582c-9780-275d98ac1186', N'10db885e-1596-5c40-b20d-67e3ec9c39c4', 24, N'INSURANCE COMMISSIONS ', 26, 2026, NULL),
    (N'dcedda6b-2d4a-5bff-9f9c-d3ebe4dd5e2b', N'10db885e-1596-5c40-b20d-67e3ec9c39c4', 24, N'INTEREST PAYMENT', 27, 2026, NULL),
    (N'64b47f9d-6ac7-5f5f-be5a-a30433e3c121', N'10db885e-1596-5c40-b20d-67e3ec9c39c4', 24, N'INVESTMENT INCOME ', 28, 2026, NULL),
    (N'391644a5-4b3c-50fa-bd62-ff5649da2765', N'10db885e-1596-5c40-b20d-67e3ec9c39c4', 24, N'LEASE PAYMENT', 29, 2026, NULL),
    (N'2cfdebe9-a377-52ac-a84a-5bbb526675d7', N'10db885e-1596-5c40-b20d-67e3ec9c39c4', 24, N'LICENSING FEE', 30, 2026, NULL),
    (N'8ba8e7cd-b10b-5239-a66f-d9573a24817f', N'10db885e-1596-5c40-b20d-67e3ec9c39c4', 24, N'LONG TERM CAPITAL GAINS ', 31, 2026, NULL),
    (N'b6a02a61-ed83-5b8a-9ad6-ca576e7528c7', N'10db885e-1596-5c40-b20d-67e3ec9c39c4', 24, N'MEMBERSHIP FEE', 32, 2026, NULL),
    (N'b3a2fab8-2fc3-5db2-b9a7-5f10c29d300a', N'10db885e-1596-5c40-b20d-67e3ec9c39c4', 24, N'MOBILESTATION CHARGES', 33, 2026, NULL),
    (N'a5222eb0-e9a2-5565-a758-323263fa9166', N'10db885e-1596-5c40-b20d-67e3ec9c39c4', 24, N'PAYMENTS FOR SOFTWARE BUNDLED WITH HARDWARE ', 34, 2026, NULL),
    (N'a40ddfe2-05d9-56c4-be05-07ca32eea527', N'10db885e-1596-5c40-b20d-67e3ec9c39c4', 24, N'PAYMENTS FOR SOFTWARE BUNDLED WITH HARDWARE''', 35, 2026, NULL),
    (N'2b9416a9-7d3f-5ad0-972a-c32a5c5907f9', N'10db885e-1596-5c40-b20d-67e3ec9c39c4', 24, N'PAYMENTS TO PROFESSORS, TEACHERS OR RESEARCH SCHOLARS ', 36, 2026, NULL),
    (N'9a1cf68c-f27f-5537-8e3b-cda029130651', N'10db885e-1596-5c40-b20d-67e3ec9c39c4', 24, N'PAYMENTS TO SPORTS PERSON & ARTISTS', 37, 2026, NULL),
    (N'248517fd-87a6-5c4d-8de1-8ccbbdf300e2', N'10db885e-1596-5c40-b20d-67e3ec9c39c4', 24, N'PAYMENTS TO STUDENTS OR BUSINESS APPRENTICE ', 38, 2026, NULL),
    (N'bc788ec9-1ca9-50c2-a2f6-726de4515446', N'10db885e-1596-5c40-b20d-67e3ec9c39c4', 24, N'PENSIONS(OTHER THAN THOSE RELATED TO PAST EMPLOYMENT)', 39, 2026, NULL),
    (N'e0cf9f9f-945f-5a28-8d72-1e2e275ac5ea', N'10db885e-1596-5c40-b20d-67e3ec9c39c4', 24, N'PROCESSING CHARGES', 40, 2026, NULL),
    (N'70d56a87-2d40-5936-9ba9-85319354c727', N'10db885e-1596-5c40-b20d-67e3ec9c39c4', 24, N'PROFESSIONAL SERVICES', 41, 2026, NULL),
    (N'1e1314fd-9951-5f5d-9bfb-4dd193de063d', N'10db885e-1596-5c40-b20d-67e3ec9c39c4', 24, N'PURCHASE OF SOFTWARE', 42, 2026, NULL),
    (N'e1b1fac8-7a67-5296-bf5c-d604859582f4', N'10db885e-1596-5c40-b20d-67e3ec9c39c4', 24, N'R&D CHARGES', 43, 2026, NULL),
    (N'2026ce72-bb06-586b-9d22-7ec10abde681', N'10db885e-1596-5c40-b20d-67e3ec9c39c4', 24, N'REGISTRATION CHARGES', 44, 2026, NULL),
    (N'db07ddd9-4d48-5afc-8254-26a732cb66de', N'10db885e-1596-5c40-b20d-67e3ec9c39c4', 24, N'REIMBURSEMENT OF EXPENSES', 45, 2026, NULL),
    (N'dad2ef4d-fc1d-5436-bc59-43f50eebd0cf', N'10db885e-1596-5c40-b20d-67e3ec9c39c4', 24, N'REPATRIATION OF SURPLUS FUNDS', 46, 2026, NULL),
    (N'891b8495-9d10-552f-85c3-a67855927a8c', N'10db885e-1596-5c40-b20d-67e3ec9c39c4', 24, N'RETAINERSHIP FEES', 47, 2026, NULL),
    (N'42872b92-5b9f-5f16-8b30-c366ea71e2ee', N'10db885e-1596-5c40-b20d-67e3ec9c39c4', 24, N'RETENTION FEES', 48, 2026, NULL),
    (N'8de214eb-666e-55de-a914-145ec738c719', N'10db885e-1596-5c40-b20d-67e3ec9c39c4', 24, N'ROYALTY', 49, 2026, NULL),
    (N'e97f1ccd-51a3-5c0f-8242-0f1d906d22dd', N'10db885e-1596-5c40-b20d-67e3ec9c39c4', 24, N'SALES AND MARKETING SERVICES', 50, 2026, NULL)
GO
INSERT INTO [PickCode] ([PickItemID], [PickID], [PickCode], [Text], [Order1], [SysCode], [ItemValue]) VALUES
    (N'8bc383dc-5ca8-5f26-9d55-eb6a0c4286c3', N'10db885e-1596-5c40-b20d-67e3ec9c39c4', 24, N'SEISMIC DATA PROCESSING', 51, 2026, NULL),
    (N'32459d9b-aa9f-5c66-9def-ddd512f81a1f', N'10db885e-1596-5c40-b20d-67e3ec9c39c4', 24, N'SHORT TERM CAPITAL GAINS ', 52, 2026, NULL),
    (N'2af9fd65-efe2-58f6-9247-7d56e58799cb', N'10db885e-1596-5c40-b20d-67e3ec9c39c4', 24, N'SOFTWARE LICENCES', 53, 2026, NULL),
    (N'ee8653d7-3841-55f4-82e2-36a892fb8487', N'10db885e-1596-5c40-b20d-67e3ec9c39c4', 24, N'SPONSORSHIP FEES', 54, 2026, NULL),
    (N'b0e8677c-2a1e-5744-a88d-6e763496c9ed', N'10db885e-1596-5c40-b20d-67e3ec9c39c4', 24, N'SUBSCRIPTION FEES', 55, 2026, NULL),
    (N'1ebb60e7-b2a4-5804-825d-16c1e284a00e', N'10db885e-1596-5c40-b20d-67e3ec9c39c4', 24, N'SUPERVISION CHARGES', 56, 2026, NULL),
    (N'8591a6ba-a1b1-5c14-8e8c-4440a26a9572', N'10db885e-1596-5c40-b20d-67e3ec9c39c4', 24, N'SURVEY FEES', 57, 2026, NULL),
    (N'04d2d49b-5ff2-582b-835e-30828afe5d4f', N'10db885e-1596-5c40-b20d-67e3ec9c39c4', 24, N'TELECASTING SERVICES', 58, 2026, NULL),
    (N'e6986ef6-48c8-5d14-9336-815872df01e1', N'10db885e-1596-5c40-b20d-67e3ec9c39c4', 24, N'TENDER FEES', 59, 2026, NULL),
    (N'201bd704-5707-5d64-b5e5-562d0370c7a2', N'10db885e-1596-5c40-b20d-67e3ec9c39c4', 24, N'TESTING CHARGES', 60, 2026, NULL),
    (N'78a9e2c4-6c4a-5aff-902e-505487d514c6', N'10db885e-1596-5c40-b20d-67e3ec9c39c4', 24, N'TRAINING', 61, 2026, NULL),
    (N'c526d66b-d803-5182-b951-1f432dbe387f', N'10db885e-1596-5c40-b20d-67e3ec9c39c4', 24, N'WARRANTY SERVICES', 62, 2026, NULL),
    (N'9314f4c2-070f-53a2-9142-6a81f6e4ebc8', N'10db885e-1596-5c40-b20d-67e3ec9c39c4', 24, N'WINNING FROM HORSE RACES. ', 63, 2026, NULL),
    (N'1b85bfee-6c66-5068-ae30-82d55f5482c3', N'10db885e-1596-5c40-b20d-67e3ec9c39c4', 24, N'WINNING FROM LOTTERIES, CROSSWORD PUZZLES, CARD GAMES AND OTHER GAMES OF ANY SORT.', 64, 2026, NULL),
    (N'eb282f10-6fdb-5972-b804-744cad7cbfcb', N'10db885e-1596-5c40-b20d-67e3ec9c39c4', 24, N'CONSULAR RECEIPTS', 65, 2026, NULL),
    (N'97baade1-4aa2-5c82-a7b4-bc63fc0c35e4', N'10db885e-1596-5c40-b20d-67e3ec9c39c4', 24, N'OTHER INCOME / OTHER (NOT IN THE NATURE OF INCOME)', 99, 2026, NULL)
GO
-- PickCode 29: countries (27Q), the list modCommon.17 SetTable2013 seeds (with the renamed MEXICO entry).
INSERT INTO [PickCode] ([PickItemID], [PickID], [PickCode], [Text], [Order1], [SysCode], [ItemValue]) VALUES
    (N'c70fad92-3110-537f-9849-1a82aea743e0', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'AFGHANISTAN', 1, NULL, NULL),
    (N'bf475ef0-17bd-52df-a59a-e17faaf84ad7', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'AKROTIRI', 2, NULL, NULL),
    (N'194936c7-9382-5827-ab15-9786e1deb460', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'ALBANIA', 3, NULL, NULL),
    (N'95b597cd-c5fd-507d-bc9f-b9842599e3e7', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'ALGERIA', 4, NULL, NULL),
    (N'43729246-3e81-5c02-81fe-0d035f9b8c8b', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'AMERICAN SAMOA', 5, NULL, NULL),
    (N'ca6b25b9-45d6-5c37-b9ee-845a3d17430a', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'ANDORRA', 6, NULL, NULL),
    (N'c4f00ce1-50a7-52cc-986c-18aa0f3f0418', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'ANGOLA', 7, NULL, NULL),
    (N'49cd216d-6427-515b-905c-9432f6555fde', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'ANGUILLA', 8, NULL, NULL),
    (N'4059e4d9-509e-5745-8eb3-b99e1574ba1e', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'ANTARCTICA', 9, NULL, NULL),
    (N'ae9d1a31-5a3d-5984-97a8-f8b02eca5626', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'ANTIGUA AND BARBUDA', 10, NULL, NULL),
    (N'b29cb892-6063-58a2-b1e9-d079f020be4d', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'ARGENTINA', 11, NULL, NULL),
    (N'd019163a-897a-5d68-9100-9a9e06ee9e46', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'ARMENIA', 12, NULL, NULL),
    (N'6bfe80a3-2f35-52e1-9cb9-2c600937e9ad', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'ARUBA', 13, NULL, NULL),
    (N'dfb19b49-7ff3-5ce5-a07e-a6821f1e1a03', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'ASHMORE AND CARTIER ISLANDS', 14, NULL, NULL),
    (N'944d4b05-ff34-5623-92d1-37755685f6f3', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'AUSTRALIA', 15, NULL, NULL),
    (N'd225bf67-f399-5cff-95b1-15f40ffe7394', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'AUSTRIA', 16, NULL, NULL),
    (N'f9ddac11-5058-52cb-a714-dbbc32d30e49', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'AZERBAIJAN', 17, NULL, NULL),
    (N'09478675-bee7-571a-82d2-2c77d2fda6ad', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'BAHRAIN', 18, NULL, NULL),
    (N'f7c6bd6e-03c7-51f9-852a-0a5f45278dc3', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'BAILIWICK OF GUERNSEY', 19, NULL, NULL),
    (N'62bfbcce-8b8a-5d93-ba86-feac20cedf42', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'BAILIWICK OF JERSEY', 20, NULL, NULL),
    (N'4e907b2a-f618-541f-b6f2-2632b8a336d9', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'BAKER ISLAND', 21, NULL, NULL),
    (N'ad160261-cc6c-595a-a8cd-71c58b5290b8', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'BANGLADESH', 22, NULL, NULL),
    (N'be4c226d-8453-5d95-b3a1-7cf7c9360843', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'BARBADOS', 23, NULL, NULL),
    (N'227b7c68-e4a8-5ad3-b7b9-8c86d318948c', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'BELARUS', 24, NULL, NULL),
    (N'2f1bc0e7-5cf6-57b9-91c8-e790c4a7db4b', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'BELGIUM', 25, NULL, NULL),
    (N'2ec4304c-a529-5616-bead-29dcce32f525', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'BELIZE', 26, NULL, NULL),
    (N'47a1d318-2e8d-52cc-877a-1eb85cb6c146', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'BENIN PORTO', 27, NULL, NULL),
    (N'6c970291-f418-53a8-b031-06a77ae74041', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'BERMUDA', 28, NULL, NULL),
    (N'0b55ab61-f173-5cdf-bbbf-43dcdc6a7b07', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'BHUTAN', 29, NULL, NULL),
    (N'410fb6b7-21a2-57df-9b2f-57e8b4b53110', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'BOLIVIA', 30, NULL, NULL),
    (N'd0e24565-e039-531f-8d56-486aa519bc30', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'BOSNIAAND HERZEGOVINA', 31, NULL, NULL),
    (N'93dc8104-1037-588e-9fd2-d734ccfc8323', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'BOTSWANA', 32, NULL, NULL),
    (N'55bf4eb9-0392-5614-82bd-fadc01eecaf1', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'BOUVET ISLAND', 33, NULL, NULL),
    (N'c7557430-5d0e-5114-b2a7-867612090d80', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'BRAZIL', 34, NULL, NULL),
    (N'f7c6188c-0d9c-5a42-8db4-aafd9ad6cc13', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'BRITISH INDIAN OCEAN TERRITORY', 35, NULL, NULL),
    (N'1745b66f-6e35-5aa6-b58f-b13117ad0a6c', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'BRUNEI', 36, NULL, NULL),
    (N'f4998b5b-bfe4-5fac-852e-de27bed4cb92', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'BULGARIA', 37, NULL, NULL),
    (N'4022db7c-dad4-5c40-a73f-e461f76c003c', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'BURKINA FASO', 38, NULL, NULL),
    (N'2bdb6ca2-9f48-5ad8-8bd0-c00841315f28', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'BURUNDI', 39, NULL, NULL),
    (N'74e690e0-2687-55d3-b688-8a7f4562e8ab', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'CAMBODIA', 40, NULL, NULL),
    (N'44d3476c-e6d2-5014-bfe0-eb5977f2acd8', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'CAMEROON', 41, NULL, NULL),
    (N'1cb8d25b-9450-544f-8e43-ef7a2e7beedb', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'CANADA', 42, NULL, NULL),
    (N'ee540d49-01ab-50ce-a0f1-138a3bef912d', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'CAPE VERDE', 43, NULL, NULL),
    (N'5d137515-ca72-5756-831e-aca4b82e3111', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'CAYMAN ISLANDS', 44, NULL, NULL),
    (N'f0c0cc40-fa30-5b5a-b700-1f8f9cdd1558', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'CENTRAL AFRICAN REPUBLIC', 45, NULL, NULL),
    (N'a4223d9c-ac0a-5e16-90fa-7ceedfc927b7', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'CHAD', 46, NULL, NULL),
    (N'068c742c-e0ac-58cc-ae3e-f6cb87654228', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'CHILE', 47, NULL, NULL),
    (N'a0193aae-1aaf-5ca9-8ee7-11599f469b8f', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'CHINA', 48, NULL, NULL),
    (N'4cf64abc-096c-52e3-880b-3c1e718accbf', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'CHRISTMAS ISLAND', 49, NULL, NULL),
    (N'e6108ddf-8f13-567a-a670-a3f01acd162b', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'CLIPPERTON ISLAND', 50, NULL, NULL)
GO
INSERT INTO [PickCode] ([PickItemID], [PickID], [PickCode], [Text], [Order1], [SysCode], [ItemValue]) VALUES
    (N'c899c7d7-5f48-5bdf-934f-fe1600840864', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'COCOS (KEELING) ISLANDS', 51, NULL, NULL),
    (N'745939c4-425e-5544-9b1d-21806bb2439a', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'COLOMBIA', 52, NULL, NULL),
    (N'554f851a-b7c6-5113-9bd5-feeb40d34389', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'COMMONWEALTH OF PUERTO RICO', 53, NULL, NULL),
    (N'94fce3d3-2c6c-5da7-8402-9b108e11f682', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'COMMONWEALTH OF THE NORTHERN MARIANA ISLANDS', 54, NULL, NULL),
    (N'a35399f0-a324-549e-9142-4f174306331e', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'COMOROS', 55, NULL, NULL),
    (N'62a4ac2b-0f20-5d59-aada-b360acad735d', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'CONGO,DEMOCRATIC REPUBLIC OF THE', 56, NULL, NULL),
    (N'17c119f1-9cc8-5106-a682-1c9a9c720045', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'CONGO,REPUBLIC OF THE', 57, NULL, NULL),
    (N'473fe4e9-8446-559b-9da8-d768d45c5989', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'COOK ISLANDS', 58, NULL, NULL),
    (N'0c652dc4-1214-55cf-b96a-204d1e41ecad', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'CORAL SEA ISLANDS', 59, NULL, NULL),
    (N'1247ebde-fc2e-5475-9e9a-52b7f9ac7263', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'CORAL SEA ISLANDS TERRITORY', 60, NULL, NULL),
    (N'3eaa37b6-f031-546a-80e3-e9b5f557030a', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'COSTA RICA', 61, NULL, NULL),
    (N'3273b696-26c1-5d8f-80d7-35f2fdfcf2fd', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'COTE D''IVOIRE', 62, NULL, NULL),
    (N'fc5e7422-da71-5f2b-b641-3e92c42d5c1b', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'CROATIA', 63, NULL, NULL),
    (N'bed5b797-5ef0-57e3-9668-faca69be60c2', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'CUBA', 64, NULL, NULL),
    (N'6e9a4427-9186-54c3-8f19-2d5f5150b0eb', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'CYPRUS', 65, NULL, NULL),
    (N'7fd545dd-2e35-5da7-9b5a-f33abccf3b54', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'CZECH REPUBLIC', 66, NULL, NULL),
    (N'62b92227-9e0a-5285-9574-2b35bb8b2279', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'DENMARK', 67, NULL, NULL),
    (N'53b10dee-d747-5b9e-81bd-ba84448ab545', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'DEPARTMENTAL COLLECTIVITY OF MAYOTTE', 68, NULL, NULL),
    (N'4c17a27c-77e3-5720-a90a-56f4f82ccd3e', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'DHEKELIA', 69, NULL, NULL),
    (N'555751f4-5a90-5dac-a374-252e19b97e52', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'DJIBOUTI', 70, NULL, NULL),
    (N'7b184d3f-5bd7-5a46-86c4-a89cf076501e', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'DOMINICA', 71, NULL, NULL),
    (N'44fed594-8677-550f-8dea-b2e3ecc05eb4', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'DOMINICAN REPUBLIC', 72, NULL, NULL),
    (N'00788a02-9ef5-5221-896c-ab5bf9aebf5b', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'EAST TIMOR (TIMORLASTE)', 73, NULL, NULL),
    (N'c936437c-a8c3-5807-ba87-bb017d2eccb5', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'ECUADOR', 74, NULL, NULL),
    (N'a88c7eae-97a2-566d-bdf5-ab3dcf6d5861', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'EGYPT', 75, NULL, NULL),
    (N'198fa759-10ab-5cef-a4fc-db65bb922f51', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'ELSALVADOR', 76, NULL, NULL),
    (N'21ef772c-c62a-522c-89bd-a0f321335f68', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'EQUATORIAL GUINEA', 77, NULL, NULL),
    (N'dcc33ed2-89b1-532c-99ac-2a1177c210b0', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'ERITREA', 78, NULL, NULL),
    (N'78b79877-a2a5-5e80-99aa-86aec27906b7', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'ESTONIA', 79, NULL, NULL),
    (N'59b29ae7-c088-5dfd-aef4-2d5dd5325d4b', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'ETHIOPIA', 80, NULL, NULL),
    (N'f627a3b6-8f33-514f-bd97-b6dc5e4a82b4', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'FALKLAND ISLANDS (ISLAS MALVINAS)', 81, NULL, NULL),
    (N'e9013c58-54d0-5628-bb4a-2a20149d0be4', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'FAROE ISLANDS', 82, NULL, NULL),
    (N'0185db2c-35c8-5a06-b83d-f0f7ded550b6', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'FIJI', 83, NULL, NULL),
    (N'cda15ecd-ffcf-5784-aa7e-a99dd91a3c7c', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'FINLAND', 84, NULL, NULL),
    (N'1dd112d4-2e30-5fb6-a546-e018967e4457', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'FRANCE', 85, NULL, NULL),
    (N'fa4d8f37-1a2e-5aa7-bacf-dcd14a76b7b9', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'FRENCH GUIANA', 86, NULL, NULL),
    (N'15453cb5-f0cc-5613-988f-f6c8f2474c10', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'FRENCH POLYNESIA', 87, NULL, NULL),
    (N'25eef96d-9a5f-5801-b987-fdea2cdc2da3', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'FRENCH SOUTHERN ISLANDS', 88, NULL, NULL),
    (N'47e10d6b-7b2a-5ea4-8d2f-14bf8b30b466', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'GABON', 89, NULL, NULL),
    (N'3e33c3d1-4f39-54bd-a268-e8f70cdffb1d', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'GEORGIA', 90, NULL, NULL),
    (N'd099d905-9c97-5258-8819-5133f8c82b0c', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'GERMANY', 91, NULL, NULL),
    (N'8da99de4-7bbf-535b-b70b-33ded3470cad', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'GEURNSEY', 92, NULL, NULL),
    (N'cf51db83-d9fc-5042-831c-d4d0a2894817', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'GHANA', 93, NULL, NULL),
    (N'53ef027e-dded-56f0-b726-18357dfc9751', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'GIBRALTAR', 94, NULL, NULL),
    (N'2e2839c1-6b19-5540-853c-8b2b79d10300', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'GREECE', 95, NULL, NULL),
    (N'0ceb972c-4ff1-55f4-a58b-b8764135b0ff', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'GREENLAND', 96, NULL, NULL),
    (N'f4266e13-d0b0-58ec-bb51-c3aec9318bba', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'GRENADA', 97, NULL, NULL),
    (N'73152d05-773c-575b-a64f-c4667ad19057', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'GUADELOUPE', 98, NULL, NULL),
    (N'6d4e9d42-a79d-57e2-bece-f2f044149a59', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'GUAM', 100, NULL, NULL),
    (N'624570e2-1346-5ada-aedb-26ad3bb063f5', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'GUATEMALA', 101, NULL, NULL)
GO
INSERT INTO [PickCode] ([PickItemID], [PickID], [PickCode], [Text], [Order1], [SysCode], [ItemValue]) VALUES
    (N'41a9a880-2083-56eb-b06a-5e0cc0994c94', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'GUERNSEY', 102, NULL, NULL),
    (N'8808baa6-55f1-5d5a-abc3-165c0d11a113', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'GUINEA', 103, NULL, NULL),
    (N'cd74a217-108a-5df4-80b9-519f59757a70', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'GUINEABISSAU', 104, NULL, NULL),
    (N'81038440-4ef6-56a0-8a63-1b62632b09d1', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'GUYANA', 105, NULL, NULL),
    (N'309178ae-b98f-5557-a59f-76c911e2d1cd', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'HAITI', 106, NULL, NULL),
    (N'66b1e482-3aee-5d1e-8060-074d8cbbb44e', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'HEARD ISLAND AND MCDONALD ISLANDS', 107, NULL, NULL),
    (N'417c6970-17e6-5511-ad56-c4bfd80db996', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'HONDURAS', 108, NULL, NULL),
    (N'592bc3bc-8335-5924-8f87-c321b2f53e03', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'HONG KONG', 109, NULL, NULL),
    (N'8df16763-7ff8-558a-a435-e95f306b3032', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'HOWLAND ISLAND', 110, NULL, NULL),
    (N'6dc0d95b-f0b8-53be-8c7a-e8d97ec358be', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'HUNGARY', 111, NULL, NULL),
    (N'cb393a02-139a-56a1-a970-f409bdc8e028', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'ICELAND', 112, NULL, NULL),
    (N'f4960017-1a21-50ae-8dda-5a31b9eac75f', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'INDIA', 113, NULL, NULL),
    (N'8c2920f7-b12c-55b1-b88b-f750629e3d0d', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'INDONESIA', 114, NULL, NULL),
    (N'c37d84a8-229b-5e69-999c-984026bf4a96', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'IRAN', 115, NULL, NULL),
    (N'786a640d-7b83-5d3c-8b58-401a246bc2fa', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'IRAQ', 116, NULL, NULL),
    (N'495e48bf-35e9-504d-aac3-6830b22b85f4', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'IRELAND', 117, NULL, NULL),
    (N'2e146ebb-6e71-59b7-bf94-453f861e2389', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'ISLE OF MAN', 118, NULL, NULL),
    (N'374ffa29-aa28-542e-b5ff-1de600e93d45', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'ISRAEL', 119, NULL, NULL),
    (N'6d03f295-2b8a-5c8b-80c7-85366a3c8faf', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'ITALY', 120, NULL, NULL),
    (N'e9f30ce7-9e1f-5c7e-86ff-a5da298dd58a', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'JAMAICA', 121, NULL, NULL),
    (N'1ceea907-a349-5c3f-aca3-693cff19699e', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'JAN MAYEN', 122, NULL, NULL),
    (N'74b930e1-487a-565b-9cdb-66315e5b3356', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'JAPAN', 123, NULL, NULL),
    (N'cdf2d94c-3913-5e1c-80d2-095948ee653e', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'JARVIS ISLAND', 124, NULL, NULL),
    (N'7661d95e-b8f0-5bd9-a994-c8086383a90e', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'JERSEY', 125, NULL, NULL),
    (N'4dad30c1-3442-5c9b-b6d9-afd77ba203ae', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'JOHNSTON ATOLL', 126, NULL, NULL),
    (N'1478107f-9aee-5d22-9ff1-eee9f8d93ea4', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'JORDAN', 127, NULL, NULL),
    (N'fd9c4a3e-aa07-5d92-9069-73eeb4305503', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'KAZAKHSTAN', 128, NULL, NULL),
    (N'633f7924-82bd-5d5d-a1c0-9fff34909b18', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'KENYA', 129, NULL, NULL),
    (N'376df98c-c6a9-5a8e-88cc-0dee38ab20e8', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'KINGMAN REEF', 130, NULL, NULL),
    (N'4d3d24ed-e190-5e5e-8372-cd0c9334e08d', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'KIRIBATI', 131, NULL, NULL),
    (N'898a74d0-cb3b-5100-a081-963776ee1220', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'KOREA, NORTH', 132, NULL, NULL),
    (N'85c00277-92fc-5fd1-b420-920fdd5bb41b', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'KOREA, SOUTH', 133, NULL, NULL),
    (N'c45c1ff0-e92f-5d93-befb-14ab2fa903c7', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'KOSOVO', 134, NULL, NULL),
    (N'70a3d6e5-dce4-5417-8f97-1c4bd3c46008', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'KUWAIT', 135, NULL, NULL),
    (N'37c55cd4-2754-589e-9d35-8f560c0baf7c', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'KYRGYZSTAN', 136, NULL, NULL),
    (N'71ca4c6b-2b9b-59e8-96b5-2fc4dc083b70', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'LAOS', 137, NULL, NULL),
    (N'531da092-9435-5d88-9ffa-3fae352b8fc5', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'LATVIA', 138, NULL, NULL),
    (N'8654b756-22cf-5cdf-bbf3-3684204aee51', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'LEBANON', 139, NULL, NULL),
    (N'3639da55-1474-502e-9f02-45b9129540f6', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'LESOTHO', 140, NULL, NULL),
    (N'8da44a11-9138-5b63-8014-49b3a7bdd634', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'LIBERIA', 141, NULL, NULL),
    (N'540ce7ce-36c7-5c28-8a85-266506166fc7', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'LIBYA', 142, NULL, NULL),
    (N'4241e8a9-8fd2-5fd8-b32f-b2b9a75b87cb', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'LIECHTENSTEIN', 143, NULL, NULL),
    (N'0a9c7f2d-736a-5490-9b0e-e2d1a1cd1dac', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'LITHUANIA', 144, NULL, NULL),
    (N'3a237c14-4f7f-5dcd-9722-1e38b74dae25', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'LUXEMBOURG', 145, NULL, NULL),
    (N'6ae8ba20-5bbc-5880-9ffa-0d4609f86bd7', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'MACAU', 146, NULL, NULL),
    (N'61800676-c901-5f6e-b620-48948da9b050', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'MACEDONIA', 147, NULL, NULL),
    (N'2776613d-cf01-545c-8e43-bb79c96fd82c', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'MADAGASCAR', 148, NULL, NULL),
    (N'9246e79d-0ba1-59f3-ad9b-2cbd4edece71', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'MALAWI', 149, NULL, NULL),
    (N'48b165b9-4279-50c9-b6f9-060ddff97436', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'MALAYSIA', 150, NULL, NULL),
    (N'60aa00f1-aa9b-5db6-9d54-0e6bb0d7b344', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'MALAYSIA (LABUAN)', 151, NULL, NULL)
GO
INSERT INTO [PickCode] ([PickItemID], [PickID], [PickCode], [Text], [Order1], [SysCode], [ItemValue]) VALUES
    (N'9a133d81-5d52-5db5-a01e-bc01fd111f72', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'MALDIVES', 152, NULL, NULL),
    (N'ce5f229f-03be-54a7-aa4f-d39f34f1747e', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'MALI', 153, NULL, NULL),
    (N'e9fb4ba8-b233-50f0-b860-95ef0bef7a8a', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'MALTA', 154, NULL, NULL),
    (N'afab0660-df20-55f1-b509-af7c21182a2c', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'MARSHALLISLANDS', 155, NULL, NULL),
    (N'9bac285a-720f-56da-9b58-513cbe9f3df1', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'MARTINIQUE', 156, NULL, NULL),
    (N'9b6ba238-b3bc-5731-bb04-cb9141606b8e', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'MAURITANIA', 157, NULL, NULL),
    (N'43832985-81ca-5b01-b0da-d521fdd32f61', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'MAURITIUS', 158, NULL, NULL),
    (N'd0c8cf6a-693e-50a6-bc8a-53c1a35354de', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'MAYOTTE', 159, NULL, NULL),
    (N'7ddf838f-2bb6-575f-ae2e-526adac8d5c3', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'UNITED MEXICAN STATES', 160, NULL, NULL),
    (N'5af91929-5912-58e7-8b77-ffd72a462ac9', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'MICRONESIA, FEDERATED STATES OF', 161, NULL, NULL),
    (N'260e61ac-d8e8-5594-b66f-e7134a38f37b', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'MIDWAY ISLANDS', 162, NULL, NULL),
    (N'608643b4-9527-59a6-a848-82ddbf1da717', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'MOLDOVA', 163, NULL, NULL),
    (N'73cf6ca2-ab45-57b7-a7f5-d218377657d9', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'MONACO', 164, NULL, NULL),
    (N'7a4b0e9f-b665-54c9-a3e5-ea8ed4ddf9af', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'MONGOLIA', 165, NULL, NULL),
    (N'fdc81f5f-2129-518e-aaad-1de098200cea', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'MONTENEGRO', 166, NULL, NULL),
    (N'fa87966a-aea1-5690-9b45-268372818c64', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'MONTSERRAT', 167, NULL, NULL),
    (N'2a2ef206-c7e7-5629-bb57-cc5ef3151d4d', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'MOROCCO', 168, NULL, NULL),
    (N'ad3a0c81-6211-58b7-97a5-001fdfa7ae89', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'MOZAMBIQUE', 169, NULL, NULL),
    (N'5e6b2352-926c-5345-be6e-36906ea2932b', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'MYANMAR (BURMA)', 170, NULL, NULL),
    (N'ba57067f-7e0d-5842-b912-1227f2c13acf', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'NAMIBIA', 171, NULL, NULL),
    (N'4f944fa6-18d3-5fea-805a-bad4d3e7adab', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'NAURU', 172, NULL, NULL),
    (N'b7e98313-5f6f-52d6-afa0-f65696a276eb', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'NAVASSA ISLAND', 173, NULL, NULL),
    (N'4eca3e13-b478-5197-a68d-7754a4b4563d', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'NEPAL', 174, NULL, NULL),
    (N'27f6e1fa-5f71-5566-98f3-04fed9feece5', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'NETHERLANDS', 175, NULL, NULL),
    (N'4faf4449-37f6-5716-b4d6-d6b0fc961f3b', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'NETHERLANDS ANTILLES', 176, NULL, NULL),
    (N'65417221-c5d3-5918-a6d6-1505c894dd16', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'NEW CALEDONIA', 177, NULL, NULL),
    (N'8233d1bd-4087-5a00-9011-157e830ee7db', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'NEWZEALAND', 178, NULL, NULL),
    (N'60e63b92-d1bb-51dc-a88a-238d3b8f8bdd', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'NICARAGUA', 179, NULL, NULL),
    (N'3d309232-8694-52d4-9fff-1c421970eb2f', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'NIGER', 180, NULL, NULL),
    (N'b12c5289-bb1b-56fd-8dea-9b467de24048', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'NIGERIA', 181, NULL, NULL),
    (N'6bdb7f21-d301-5e47-afdd-2fd7327ab4de', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'NIUE', 182, NULL, NULL),
    (N'9d623c0d-4e69-50db-a727-b222fcf655af', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'NORFOLK ISLAND', 183, NULL, NULL),
    (N'eb79b9d3-c2a7-5ccc-a2c6-6cfd7b779695', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'NORTHERN MARIANA ISLANDS', 184, NULL, NULL),
    (N'c1c3201e-e146-5a74-af0f-5d17f8211a5a', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'NORWAY', 185, NULL, NULL),
    (N'7921bc23-aa76-5db4-99a5-0acdb882edcb', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'OMAN', 186, NULL, NULL),
    (N'5ccb2abe-7f4b-54bb-989b-e0d3b9f752d7', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'PAKISTAN', 187, NULL, NULL),
    (N'b9de4880-c0ac-5316-8e10-8ec8edc68280', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'PALAU', 188, NULL, NULL),
    (N'bfffcd64-9e4e-5c61-a0ef-83cdeacef8ec', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'PALMYRA ATOLL', 189, NULL, NULL),
    (N'5035bf9b-f11a-53cd-b526-b2cb124504bf', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'PANAMA', 190, NULL, NULL),
    (N'736767bb-07c1-520c-8367-362dcf54e966', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'PAPUA NEW GUINEA', 191, NULL, NULL),
    (N'a4fbe149-cab8-53cb-9c96-6b34a67fce85', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'PARACEL ISLANDS', 192, NULL, NULL),
    (N'79342970-75d8-53de-bb4b-4e76c0c7ce7b', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'PARAGUAY', 193, NULL, NULL),
    (N'df6b9244-a388-5886-87c7-86c4fbfbed44', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'PERU', 194, NULL, NULL),
    (N'03924223-6fe6-5760-862d-f65d62a4ed10', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'PHILIPPINES', 195, NULL, NULL),
    (N'4dca0e58-6e49-5930-bef9-62d1c44966d0', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'PITCAIRN ISLANDS', 196, NULL, NULL),
    (N'590ee8a4-cadb-59b9-8abd-75ca6daf0fe6', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'PITCAIRN, HENDERSON, DUCIE, AND OENO ISLANDS', 197, NULL, NULL),
    (N'1b83032b-9c65-5d54-af1c-d38d804fb985', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'POLAND', 198, NULL, NULL),
    (N'c00867ae-3876-5395-a228-6dd5933fddd5', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'PORTUGAL', 199, NULL, NULL),
    (N'581686c0-f484-576b-af33-6fd4679544c0', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'PUERTO RICO', 200, NULL, NULL),
    (N'f29dc6ab-8d55-507b-8553-f8bd1ef3efb6', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'QATAR', 201, NULL, NULL)
GO
INSERT INTO [PickCode] ([PickItemID], [PickID], [PickCode], [Text], [Order1], [SysCode], [ItemValue]) VALUES
    (N'd4e9d5fa-6325-5758-a0c1-917fc5127ca8', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'REUNION', 202, NULL, NULL),
    (N'8d9693aa-d64b-5879-be8f-17efa1e03499', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'ROMANIA', 203, NULL, NULL),
    (N'7f7141ef-dcab-589a-86ac-9f085ec5017c', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'RUSSIA', 204, NULL, NULL),
    (N'4b59aaac-947f-5033-ad4a-9cf42f0ba1d5', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'RWANDA', 205, NULL, NULL),
    (N'd698e420-98fd-53ba-850f-9654ca9c45b8', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'SAINT BARTHELEMY', 206, NULL, NULL),
    (N'6cdcdc4a-370f-5f2c-abb8-cedceb16c44d', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'SAINT HELENA', 207, NULL, NULL),
    (N'058fb20e-9383-50dd-b77d-b39b34bdd1e5', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'SAINT KITTS AND NEVIS', 208, NULL, NULL),
    (N'270e95a3-9e6a-542e-a4f0-1a469a483c67', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'SAINT LUCIA', 209, NULL, NULL),
    (N'da85d37e-dce9-57bd-833c-a6ef6f89f025', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'SAINT MARTIN', 210, NULL, NULL),
    (N'de81d0d1-8655-5866-900f-d430e328ee83', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'SAINT PIERRE AND MIQUELON', 211, NULL, NULL),
    (N'6b5e9963-0165-5d74-b94b-ad72a0bf7de2', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'SAINT VINCENT AND THE GRENADINES', 212, NULL, NULL),
    (N'66648a8f-2e32-5538-8f9e-af34f340c25d', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'SAMOA', 213, NULL, NULL),
    (N'249f727d-fb73-5b52-826b-ebc6011db638', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'SANMARINO', 214, NULL, NULL),
    (N'c6980ffc-45a1-591e-973b-92ca2c22177b', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'SAO TOME AND PRINCIPE', 215, NULL, NULL),
    (N'52be1cb4-8d9d-5cfa-8853-88c6e197b64a', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'SAUDI ARABIA', 216, NULL, NULL),
    (N'd82f9d7e-3970-5537-9f84-4410bb6c0dd1', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'SENEGAL', 217, NULL, NULL),
    (N'd6d56950-d0d8-5d93-9313-5f4857e7e882', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'SERBIA', 218, NULL, NULL),
    (N'fa2c220c-854b-5d32-b268-0cd8dbaf3589', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'SEYCHELLES', 219, NULL, NULL),
    (N'3f7e8c54-206b-5766-8117-bea030158a12', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'SIERRA LEONE', 220, NULL, NULL),
    (N'3a218544-c74e-5377-889f-606c7f2b6301', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'SINGAPORE', 221, NULL, NULL),
    (N'1efc356d-f448-5046-bbfe-011ce12c1716', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'SLOVAKIA', 222, NULL, NULL),
    (N'd632ccda-f58d-5393-816e-1e64320ed119', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'SLOVENIA', 223, NULL, NULL),
    (N'513aa4f7-602e-576f-8214-c338f6f18ac9', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'SOLOMON ISLANDS', 224, NULL, NULL),
    (N'29d4830c-8443-5898-81b8-e75d77340566', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'SOMALIA', 225, NULL, NULL),
    (N'16f6882b-fb40-5c93-9869-ff6f9620a3c4', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'SOUTH AFRICA', 226, NULL, NULL),
    (N'bccf9acb-aa56-5059-9527-b1bae20e109b', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'SOUTH GEORGIA AND SOUTH SANDWICH ISLANDS', 227, NULL, NULL),
    (N'fc8d7918-6141-56e1-a361-945d284566d2', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'SPRATLY ISLANDS', 228, NULL, NULL),
    (N'e727cd12-f7fc-5762-9020-45a4222ff995', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'SPAIN', 229, NULL, NULL),
    (N'7aa22208-0fb6-5218-a20c-28089bf1cfff', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'SRI LANKA', 230, NULL, NULL),
    (N'3cdede2f-3235-5e33-a2f4-f868546bed07', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'ST. VINCENT & GRENADINES', 231, NULL, NULL),
    (N'6c99e026-3828-54b5-ac25-918b2fea8796', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'SUDAN', 232, NULL, NULL),
    (N'5791a857-751b-5f1f-8496-6505b4b9d8e6', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'SURINAME', 233, NULL, NULL),
    (N'bb9e0e48-d552-5665-a050-b727c9ac329f', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'SVALBARD', 234, NULL, NULL),
    (N'1cca060f-c4e2-5b18-ac47-72df39e05440', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'SWAZILAND', 235, NULL, NULL),
    (N'3a36fc7f-ba5f-572c-a7a9-4ea35acfae43', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'SWEDEN', 236, NULL, NULL),
    (N'ac36b8f2-9934-50ee-8d40-d81b93756268', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'SWITZERLAND', 237, NULL, NULL),
    (N'e915681a-f27a-5cb4-ad28-71c7f854a37a', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'SYRIA', 238, NULL, NULL),
    (N'f6d83163-ebf3-5994-ad65-fd5737c5411b', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'TAIWAN', 239, NULL, NULL),
    (N'16dbcfd3-86b0-58c0-ba80-507f799e8eb3', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'TAJIKISTAN', 240, NULL, NULL),
    (N'44836609-23f0-57d9-9e16-5ed1403cee0b', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'TANZANIA', 241, NULL, NULL),
    (N'dd9a1840-e25a-582b-b085-73b170e0e3c0', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'TERRITORIAL COLLECTIVITY OF ST. PIERRE & MIQUELON', 242, NULL, NULL),
    (N'adab913a-45ad-547f-b933-8aea850773fb', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'TERRITORY OF AMERICAN SAMOA', 243, NULL, NULL),
    (N'db2a41b9-eb3c-56d0-b79c-8ac59d7b69a5', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'TERRITORY OF ASHMORE AND CARTIER ISLANDS', 244, NULL, NULL),
    (N'f064d209-4d45-5785-b52e-321f412203b1', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'TERRITORY OF CHRISTMAS ISLAND', 245, NULL, NULL),
    (N'5b8a2b23-898c-5fc8-95cf-0de602ba4616', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'TERRITORY OF COCOS (KEELING) ISLANDS', 246, NULL, NULL),
    (N'e1acec93-8b3c-567d-ad79-0ce716199259', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'TERRITORY OF GUAM', 247, NULL, NULL),
    (N'308a0350-5ade-5185-95d3-00a7d51ebc93', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'TERRITORY OF HEARD ISLAND & MCDONALD ISLANDS', 248, NULL, NULL),
    (N'b63385af-3067-587b-b1ae-01e280107cd8', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'TERRITORY OF NORFOLK ISLAND', 249, NULL, NULL),
    (N'9810484a-3773-5f1a-af1d-8bb01e09e623', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'THAILAND', 250, NULL, NULL),
    (N'2e79d118-a2d1-5b10-ab60-394f3e902f54', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'THE BAHAMAS', 251, NULL, NULL)
GO
INSERT INTO [PickCode] ([PickItemID], [PickID], [PickCode], [Text], [Order1], [SysCode], [ItemValue]) VALUES
    (N'953b3505-55b7-5cd4-8b26-88de24267532', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'THE GAMBIA', 252, NULL, NULL),
    (N'50221097-5a34-5d13-a474-781e0a5cf677', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'TOGO', 253, NULL, NULL),
    (N'42e134d7-f8ba-558a-91b3-e6f1c0398b2e', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'TOKELAU', 254, NULL, NULL),
    (N'ec53bb4d-61c5-59b2-a35e-f5f737bdb194', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'TONGA', 255, NULL, NULL),
    (N'c7df81de-3dcb-5c79-ada9-8666062dabb9', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'TRINIDAD AND TOBAGO', 256, NULL, NULL),
    (N'522df03a-5ff6-5bca-b851-8a44e58177fd', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'TUNISIA', 257, NULL, NULL),
    (N'9aad2bc8-5d35-524f-a4d6-da47003c2b6a', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'TURKEY', 258, NULL, NULL),
    (N'bf4b5359-288b-5e4a-a84b-ca63bebc22f2', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'TURKMENISTAN', 259, NULL, NULL),
    (N'5d5ad9cc-52b8-5e6f-b2df-8c8740d63623', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'TURKS AND CAICOS ISLANDS', 260, NULL, NULL),
    (N'9b014410-7370-5850-96df-ab2479dc2b3a', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'TUVALU', 261, NULL, NULL),
    (N'8eb43eca-14d1-5a15-a549-347a80c8bc28', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'UGANDA', 262, NULL, NULL),
    (N'30cd6922-83e3-5942-92cc-5145369c9e25', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'UKRAINE', 263, NULL, NULL),
    (N'61997cae-1c5a-599f-8926-e50dba7aefec', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'UNITED ARAB EMIRATES', 264, NULL, NULL),
    (N'e183048b-f677-59c4-944d-2002855c4b3d', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'UNITED KINGDOM', 265, NULL, NULL),
    (N'ef2136df-3b1a-5e58-8977-32cdb05eb343', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'UNITED STATES VIRGIN ISLANDS', 266, NULL, NULL),
    (N'7a8a3b60-c3c9-527f-9f5a-07a4cafa1664', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'UNITED STATES OF AMERICA', 267, NULL, NULL),
    (N'f18e1048-4ba3-510b-a123-82585fe30764', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'URUGUAY', 268, NULL, NULL),
    (N'bad5f486-1bee-5aff-9308-8467df9b0ceb', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'UZBEKISTAN', 269, NULL, NULL),
    (N'62aebbeb-1e86-5e15-b565-21ab3036f1e4', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'VANUATU', 270, NULL, NULL),
    (N'b443200b-7914-5ece-8e5d-b60bf51c2be0', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'VATICAN CITY (HOLYSEE)', 271, NULL, NULL),
    (N'38169a46-a8f2-5db5-8cab-c5d030e8b790', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'VENEZUELA', 272, NULL, NULL),
    (N'2af7dc74-9a18-5006-b237-820cd5d064ae', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'VIETNAM', 273, NULL, NULL),
    (N'2740d23d-0039-5c25-bdde-81c57449ed57', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'VIRGIN ISLANDS, BRITISH', 274, NULL, NULL),
    (N'a86a0228-7d8b-54ea-b5e8-72c2d91b5358', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'VIRGIN ISLANDS, U.S.', 275, NULL, NULL),
    (N'69f6c521-291b-529d-b813-3b87d89d474a', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'WAKE ISLAND', 276, NULL, NULL),
    (N'4e232b1c-57a6-5a81-9de9-ae362d98763c', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'WALLIS AND FUTUNA', 277, NULL, NULL),
    (N'876d7f74-7931-5ea8-9ef6-63ddf6055509', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'WESTERN SAHARA', 278, NULL, NULL),
    (N'9a45c841-8ecb-5b38-9d52-de9c4cc7b4f7', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'YEMEN', 279, NULL, NULL),
    (N'68e49f86-db4b-55ed-a244-f75bf53f07c5', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'ZAMBIA', 280, NULL, NULL),
    (N'facec3af-062b-5c46-b8b5-0e29961bac02', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'ZIMBABWE', 281, NULL, NULL),
    (N'af97c426-3875-5fa4-a2ad-e7fb0a1fd103', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'COMBODIA', 282, NULL, NULL),
    (N'2dbbd09c-936f-51be-95fb-2aaa8ae50fb1', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'CONGO', 283, NULL, NULL),
    (N'0173426c-f97b-58b7-b331-78f4fcb82eda', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'IVORY COAST', 284, NULL, NULL),
    (N'f52291e5-1b17-5ece-80df-cc3044750b98', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'WEST INDIES', 285, NULL, NULL),
    (N'82e1cdb3-6aaf-576b-b761-d584fd266fb8', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'BRITISH VIRGIN ISLANDS', 286, NULL, NULL),
    (N'd0bdc821-5a99-5f55-a7d4-bc1162735e77', N'9aed406d-927e-5c99-a33c-78e3ae179cf3', 29, N'BAHAMAS', 287, NULL, NULL)
GO
-- PeriodType: 0 = annual row, 1..12 = months of the financial year from April (the monthly grids
-- hold PeriodTypeID 1..12; the accommodation rule change from September is MonthID 6).
INSERT INTO [PeriodType] ([ID], [Name]) VALUES
    (0, N'Annually'),
    (1, N'April'),
    (2, N'May'),
    (3, N'June'),
    (4, N'July'),
    (5, N'August'),
    (6, N'September'),
    (7, N'October'),
    (8, N'November'),
    (9, N'December'),
    (10, N'January'),
    (11, N'February'),
    (12, N'March')
GO
-- Drop-down look-ups of the salary-detail screens: ID = list position, 0 = not chosen; meanings from the computations.
-- CityType (HRA exemption: 1 = 50% city, 2 = 40% city, 0 = none); the HRA screen enables a month by these names.
INSERT INTO [CityType] ([ID], [Name]) VALUES
    (0, N'Select'),
    (1, N'Metro'),
    (2, N'Others')
GO
-- CityPopulation (rent-free accommodation value, NonGovEmpCalculationY cases 1-6), listed by [Order].
INSERT INTO [CityPopulation] ([ID], [Name], [Order]) VALUES
    (0, N'--Select--', 0),
    (1, N'Population above 25 lakh (40 lakh from Sep 2023)', 1),
    (2, N'Population 10 to 25 lakh (15 to 40 lakh from Sep 2023)', 2),
    (3, N'Other places', 3),
    (4, N'Sealed cover area', 4),
    (5, N'Semi cover area', 5),
    (6, N'Open area', 6)
GO
-- ChildernAllowanceType (children education/hostel allowance: AllowanceTypeCode 1 = number of children).
INSERT INTO [ChildernAllowanceType] ([ID], [AllowanceTypeCode], [Name]) VALUES
    (0, 0, N'--Select--'),
    (1, 1, N'One child'),
    (2, 1, N'Two children')
GO
-- AreaOfPostingType: code 1 = hilly-area allowance areas (CalHillyAreaAllowance cases 1-3),
-- code 2 = border/remote-area allowance areas (CalBorderAreaAllowance cases 5-10).
INSERT INTO [AreaOfPostingType] ([ID], [AllowanceTypeCode], [Name]) VALUES
    (0, 0, N'--Select--'),
    (1, 1, N'Northern Himachal Pradesh (Scale I to IV)'),
    (2, 1, N'Drass (Scale I to IV)'),
    (3, 1, N'Himachal Pradesh (Scale I)'),
    (5, 2, N'Mizoram, Tripura, Char Island, Rangat Island, Diglipur Island'),
    (6, 2, N'Ladakh'),
    (7, 2, N'Sikkim, Uttarakhand, Himachal Pradesh'),
    (8, 2, N'Assam, Manipur, Meghalaya and Nagaland'),
    (9, 2, N'Andaman and Nicobar Islands (other than Diglipur and Rangat) and Lakshadweep'),
    (10, 2, N'Jammu and Kashmir')
GO
-- AltitudeRange (high-altitude allowance: 0/1 taxable, 2 lower cap, 3 higher cap).
INSERT INTO [AltitudeRange] ([ID], [Name]) VALUES
    (0, N'--Select--'),
    (1, N'Up to 9000 feet'),
    (2, N'9000 to 15000 feet'),
    (3, N'Above 15000 feet')
GO
-- JourneyType (leave travel concession: position 2 asks the train / public transport questions).
INSERT INTO [JourneyType] ([ID], [Name]) VALUES
    (0, N'By air'),
    (1, N'By rail'),
    (2, N'By any other mode')
GO
-- FacilityProvided (gas/water/electricity, club, credit card).
INSERT INTO [FacilityProvided] ([ID], [Name]) VALUES
    (0, N'--Select--'),
    (1, N'From employer''s own resources'),
    (2, N'Purchased from outside agency')
GO
-- EducationFacility (free education).
INSERT INTO [EducationFacility] ([ID], [Name]) VALUES
    (0, N'--Select--'),
    (1, N'Institution owned or maintained by employer'),
    (2, N'Other institution')
GO
-- FoodFacility (lunch / refreshment).
INSERT INTO [FoodFacility] ([ID], [Name]) VALUES
    (0, N'--Select--'),
    (1, N'Free food or non-alcoholic beverage at work'),
    (2, N'Paid vouchers usable only at eating joints'),
    (3, N'Other food or beverage')
GO
-- AssetTypeDevice (use of movable asset).
INSERT INTO [AssetTypeDevice] ([ID], [Name]) VALUES
    (0, N'--Select--'),
    (1, N'Computers and laptops'),
    (2, N'Other movable assets')
GO
-- MovableAsset (movable asset sold to the employee).
INSERT INTO [MovableAsset] ([ID], [Name]) VALUES
    (0, N'--Select--'),
    (1, N'Computers and electronic items'),
    (2, N'Motor car'),
    (3, N'Other movable assets')
GO
-- OtherPerquisite (any other perquisite: position 2 enables the notional value).
INSERT INTO [OtherPerquisite] ([ID], [Name]) VALUES
    (0, N'--Select--'),
    (1, N'Any other benefit, amenity or service'),
    (2, N'Benefit with a notional value')
GO

-- Sections of the Income-tax Act 2025 by form (the section popup of the 2026 deduction screen),
-- as the section lists of GenricClass.Section.FillSection name them.
INSERT INTO [NewSections2025] ([Sec2025], [SecCode], [Sl No], [Nature], [Form]) VALUES
    (N'392', N'1001', N'A', N'Payments made to Govt. employees other than Union Govt. employees', N'24Q'),
    (N'392', N'1002', N'B', N'Payments made to employees other than Govt. employees', N'24Q'),
    (N'392', N'1003', N'C', N'Payments made to Union Govt. employees.Applicable from for statement pertaining to FY 2013-14 onwards.', N'24Q'),
    (N'393(1)', N'1032', N'8(iii)', N'Deduction of tax in case of specified senior citizens.Applicable from for statement pertaining to FY 2021-22 onwards.', N'24Q'),
    (N'392(7)', N'1004', N'-', N'Any payment of accumulated balance due to an employee', N'26Q'),
    (N'393(1)', N'1005', N'1(i)', N'Commission or brokerage - insurance', N'26Q'),
    (N'393(1)', N'1006', N'1(ii)', N'Commission or Brokerage - others', N'26Q'),
    (N'393(1)', N'1008', N'2(ii).D(a)', N'Rent on machinery etc.- specified person', N'26Q'),
    (N'393(1)', N'1009', N'2(ii).D(b)', N'Rent other than machinery etc.- specified person', N'26Q'),
    (N'393(1)', N'1011', N'3(ii)', N'Payment on any consideration, not being consideration in kind, under the agreement referred to in section 67(14).', N'26Q'),
    (N'393(1)', N'1012', N'3(iii)', N'Payment of Compensation on Acquisition of Certain Immovable Property', N'26Q'),
    (N'393(1)', N'1014', N'4(ii)', N'Certain income in the form of interest from units of a business trust to a resident unit holder', N'26Q'),
    (N'393(1)', N'1015', N'4(ii)', N'Certain income in the form of dividend from units of a business trust to a resident unit holder', N'26Q'),
    (N'393(1)', N'1017', N'4(iii)', N'Any income, other than that proportion of income which is exempt under Schedule V [Table: Sl. No. 2], in respect of units of an investment fund specified in section 224, payable to its unitholder.', N'26Q'),
    (N'393(1)', N'1018', N'4(iv)', N'Any income, in respect of an investment in a securitisation trust specified in section 221 to an investor.', N'26Q'),
    (N'393(1)', N'1019', N'5(i)', N'Any income by way of Interest on securities', N'26Q'),
    (N'393(1)', N'1020', N'5(ii).D(a)', N'Any income by way of interest other than interest on securities, in case of deductee/payee is a senior citizen', N'26Q'),
    (N'393(1)', N'1021', N'5(ii).D(b)', N'Any income by way of interest other than interest on securities, in case of deductee/payee is other than senior citizen', N'26Q'),
    (N'393(1)', N'1022', N'5(iii)', N'Any income being interest other than interest on securities', N'26Q'),
    (N'393(1)', N'1023', N'6(i).D(a)', N'Any sum for carrying out any work (including supply of labour for carrying out any work) in pursuance of a contract between the contractor and a designated person – if contractor is individual or Hindu undivided family', N'26Q'),
    (N'393(1)', N'1024', N'6(i).D(b)', N'Any sum for carrying out any work (including supply of labour for carrying out any work) in pursuance of a contract between the contractor and a designated person – if contractor is a person other than individual or Hindu undivided family', N'26Q'),
    (N'393(1)', N'1026', N'6(iii).D(a)', N'Any sum by way of–– (a) fees for technical services (not being a professional services); or (b) royalty in the nature of consideration for sale, distribution or exhibition of cinematographic films; or (c) payee, engaged only in the business of operation of call centre', N'26Q'),
    (N'393(1)', N'1027', N'6(iii).D(b)', N'Any sum by way of–– (a) fees for professional services; or (b) any sum referred to in section 26(2)(h)', N'26Q'),
    (N'393(1)', N'1029', N'7', N'Any dividends (including on preference shares) declared.', N'26Q'),
    (N'393(1)', N'1031', N'8(ii)', N'Any sum for purchase of any goods', N'26Q'),
    (N'393(1)', N'1033', N'8(iv)', N'Any benefit or perquisite, whether convertible into money or not, arising from business or the exercise of a profession of any resident.', N'26Q'),
    (N'393(1)', N'1037', N'8(vi)', N'Any sum by way of consideration for transfer of a virtual digital asset by other than Individual or Hindu Undivided Family. ', N'26Q'),
    (N'393(1)', N'1038', N'8(vi)-Note 6', N'Any sum by way of consideration, whether in cash or in kind or partly in cash and partly in kind, for transfer of a virtual digital asset. ', N'26Q'),
    (N'393(1)', N'1028', N'6(iii).D(b)', N'Any sum by way of remuneration or fees or commission by whatever name called, other than those on which tax is deductible under section 392, to a director of a company', N'26Q'),
    (N'393(1)', N'1030', N'8(i)', N'Any sum under a life insurance policy, including the sum allocated as bonus on such policy, other than the amount not includible in the total income under Schedule II [Table: Sl. No. 2]', N'26Q'),
    (N'393(1)', N'1034', N'8(iv)-Note 6', N'Benefits or perquisites of business or profession where such benefit is provided in kind or where part in cash is not sufficient to meet tax liability and tax required to be deducted is paid before such benefit is released', N'26Q'),
    (N'393(1)', N'1035', N'8(v)', N'Sale of goods or provision of services by an e-commerce participant, facilitated by an e-commerce operator through its digital or electronic facility or platform. - any e commerce operator', N'26Q'),
    (N'393(3)', N'1058', N'1', N'Any income by way of winnings (other than winnings from Sl. No. 2 of the table at section 393(3)) from–– (a) any lottery; or (b) crossword puzzle; or (c) card game and other game of any sort; or (d) gambling or betting of any form or nature whatsoever', N'26Q'),
    (N'393(3)', N'1059', N'1-Note 2', N'Any income by way of winnings (other than winnings from Sl. No. 2 of the table at section 393(3)) from–– (a) any lottery; or (b) crossword puzzle; or (c) card game and other game of any sort; or (d) gambling or betting of any form or nature whatsoever where consideration, is made in kind or cash is not sufficient to meet the tax liability and tax has been paid before such winnings are released', N'26Q'),
    (N'393(3)', N'1060', N'2', N'Any income by way of winnings from online game.', N'26Q'),
    (N'393(3)', N'1061', N'2-Note 2', N'Any income by way of winnings from online games, is made in kind or cash is not sufficient to meet the tax liability and tax has been paid before such winnings are released', N'26Q'),
    (N'393(3)', N'1062', N'3', N'Any income by way of winnings from any horse race.', N'26Q'),
    (N'393(3)', N'1063', N'4', N'Any income, credited or paid to a person, who is or has been stocking, distributing, purchasing or selling lottery tickets, by way of commission, remuneration or prize (by whatever name called) on such tickets', N'26Q'),
    (N'393(3)', N'1064', N'5.D(a)', N'Payment of certain amounts in cash by bank/ post office / co-operative society to a deductee being a co-operative society', N'26Q'),
    (N'393(3)', N'1066', N'6', N'Any amount referred to in section 80CCA(2)(a) of the Income-tax Act, 1961 (43 of 1961).', N'26Q'),
    (N'393(3)', N'1067', N'7', N'Any sum in the nature of salary, remuneration, commission, bonus or interest paid to a partner of the firm or credited to his account (including capital account).', N'26Q'),
    (N'393(1)', N'1025', N'6(ii)', N'Payment by individual/HUF for contract, professional/commission fees', N'26Q'),
    (N'393(3)', N'1065', N'5.D(b)', N'Payment of certain amounts in cash by bank/ post office / co-operative society to a deductee being a person other than co-operative society', N'26Q'),
    (N'393(1)', N'1013', N'4(i)', N'Income payable to a resident assessee in respect of Units of a specified Mutual Fund specified under Schedule VII (Table: Sl. No. 20 or 21) or units from the Administrator of the specified undertaking or units from specified company', N'26Q'),
    (N'394(1)', N'1069', N'2', N'Sale of tendu leaves', N'27EQ'),
    (N'394(1)', N'1070', N'3', N'Sale of timber obtained under a forest lease', N'27EQ'),
    (N'394(1)', N'1071', N'3', N'Sale of timber obtained by any mode other than a forest lease', N'27EQ'),
    (N'394(1)', N'1072', N'3', N'Sale of any other forest produce (not being timber or tendu leaves) obtained under a forest lease.', N'27EQ'),
    (N'394(1)', N'1073', N'4', N'Sale of Scrap', N'27EQ'),
    (N'394(1)', N'1074', N'5', N'Sale of minerals, being coal or lignite or iron ore.', N'27EQ'),
    (N'394(1)', N'1075', N'6.D(a)', N'Sale consideration exceeding threshold limit in case of sale of motor vehicle ', N'27EQ'),
    (N'394(1)', N'1076', N'6.D(b)', N'Sale consideration exceeding threshold limit in case of sale of wrist watch', N'27EQ'),
    (N'394(1)', N'1077', N'6.D(b)', N'Sale consideration exceeding threshold limit in case of sale of art piece such as antiques, painting, sculpture', N'27EQ'),
    (N'394(1)', N'1078', N'6.D(b)', N'Sale consideration exceeding threshold limit in case of sale of collectibles such as coin, stamp', N'27EQ'),
    (N'394(1)', N'1079', N'6.D(b)', N'Sale consideration exceeding threshold limit in case of sale of yacht, rowing boat, canoe, helicopter', N'27EQ'),
    (N'394(1)', N'1080', N'6.D(b)', N'Sale consideration exceeding threshold limit in case of sale of pair of sunglasses', N'27EQ'),
    (N'394(1)', N'1081', N'6.D(b)', N'Sale consideration exceeding threshold limit in case of sale of bag such as handbag, purse', N'27EQ'),
    (N'394(1)', N'1082', N'6.D(b)', N'Sale consideration exceeding threshold limit in case of sale of pair of shoes', N'27EQ'),
    (N'394(1)', N'1083', N'6.D(b)', N'Sale consideration exceeding threshold limit in case of sale of sportswear and equipment such as golf kit, ski-wear', N'27EQ'),
    (N'394(1)', N'1084', N'6.D(b)', N'Sale consideration exceeding threshold limit in case of sale of home theatre system', N'27EQ'),
    (N'394(1)', N'1085', N'6.D(b)', N'Sale consideration exceeding threshold limit in case of sale of horse for horse racing in race clubs and horse for polo', N'27EQ'),
    (N'394(1)', N'1086', N'7.D(a)', N'Remittance under the Liberalised Remittance Scheme of an amount or aggregate of the amounts exceeding threshold limit for purposes of education or medical treatment', N'27EQ'),
    (N'394(1)', N'1068', N'1', N'Sale of alcoholic liquor for human consumption.', N'27EQ'),
    (N'394(1)', N'1087', N'7.D(b)', N'Remittance under the Liberalised Remittance Scheme of an amount or aggregate of the amounts exceeding threshold limit for purposes other than education or medical treatment', N'27EQ'),
    (N'394(1)', N'1088', N'8.D(a)', N'Sale of "overseas tour programme package" including expenses for travel or hotel stay or boarding or lodging or any such similar or related expenditure with amount or aggregate of amounts up to threshold limit.', N'27EQ'),
    (N'394(1)', N'1089', N'8.D(b)', N'Sale of "overseas tour programme package" including expenses for travel or hotel stay or boarding or lodging or any such similar or related expenditure with amount or aggregate of amounts above threshold limit.', N'27EQ'),
    (N'394(1)', N'1090', N'9', N'Use of parking lot for the purpose of business, excluding mining and quarrying of mineral oil (including petroleum and natural gas).', N'27EQ'),
    (N'394(1)', N'1091', N'9', N'Use of toll plaza for the purpose of business, excluding mining and quarrying of mineral oil (including petroleum and natural gas).', N'27EQ'),
    (N'394(1)', N'1092', N'9', N'Use of mine or quarry for the purpose of business, excluding mining and quarrying of mineral oil (including petroleum and natural gas).', N'27EQ'),
    (N'393(3)', N'1059', N'1-Note 2', N'Any income by way of winnings (other than winnings from Sl. No. 2 of the table at section 393(3)) from–– (a) any lottery; or (b) crossword puzzle; or (c) card game and other game of any sort; or (d) gambling or betting of any form or nature whatsoever where consideration, is made in kind or cash is not sufficient to meet the tax liability and tax has been paid before such winnings are released', N'27Q'),
    (N'393(3)', N'1061', N'2-Note 2', N'Any income by way of winnings from online games, is made in kind or cash is not sufficient to meet the tax liability and tax has been paid before such winnings are released', N'27Q'),
    (N'393(3)', N'1063', N'4', N'Any income, credited or paid to a person, who is or has been stocking, distributing, purchasing or selling lottery tickets, by way of commission, remuneration or prize (by whatever name called) on such tickets', N'27Q'),
    (N'393(2)', N'1042', N'4.E(a)', N'Any income by way of interest payable in respect of monies borrowed from a source outside India by way of issue of any long-term bond or rupee denominated bond, which is listed only on a recognised stock exchange located in any International Financial Services Centre. - Issued on or after the 1st April, 2020 but before the 1st July, 2023', N'27Q'),
    (N'393(2)', N'1043', N'4.E(b)', N'Any income by way of interest payable in respect of monies borrowed from a source outside India by way of issue of any long-term bond or rupee denominated bond, which is listed only on a recognised stock exchange located in any International Financial Services Centre - Issued on or after the 1st July, 2023.', N'27Q'),
    (N'393(2)', N'1044', N'5', N'Income by way of Interest from Infrastructure debt fund payable to a Non-Resident', N'27Q'),
    (N'393(2)', N'1045', N'6.E(a)', N'Any distributed income referred to in section 223, being of the nature referred to in Schedule V [Table: Sl. No. 3.B(a)]', N'27Q'),
    (N'393(2)', N'1046', N'6.E(b)', N'Any distributed income referred to in section 223, being of the nature referred to in Schedule V [Table: Sl. No. 3.B(b)]', N'27Q'),
    (N'393(2)', N'1047', N'7', N'Any distributed income referred to in section 223, being of the nature referred to in Schedule V [Table: Sl. No. 4].', N'27Q'),
    (N'393(2)', N'1048', N'8', N'Any income, other than that proportion of income which is exempt under Schedule V [Table: Sl. No. 2], in respect of units of an investment fund specified in section 224.', N'27Q'),
    (N'393(2)', N'1049', N'9', N'Any income in respect of an investment in a securitisation trust specified in section 221.', N'27Q'),
    (N'393(2)', N'1050', N'10', N'"Any income— (a) in respect of units of a Mutual Fund specified under Schedule VII [Table: Sl.No. 20] Or [Table: Sl.No. 21]; Or (b) from the specified company."', N'27Q'),
    (N'393(2)', N'1051', N'11', N'Any income in respect of units referred to in section 208.', N'27Q'),
    (N'393(2)', N'1052', N'12', N'Any income by way of long-term capital gains arising from the transfer of units referred to in section 208.', N'27Q'),
    (N'393(2)', N'1053', N'13', N'Any income by way of interest or dividends in respect of bonds or Global Depository Receipts referred to in section 209.', N'27Q'),
    (N'393(2)', N'1054', N'14', N'Any income by way of long-term capital gains arising from the transfer of bonds or Global Depository Receipts referred to in section 209.', N'27Q'),
    (N'393(2)', N'1055', N'15', N'Any income in respect of securities referred to in section 210(1) [Table: Sl. No. 1].', N'27Q'),
    (N'393(2)', N'1056', N'16', N'Any income in respect of securities referred to in section 210(1) [Table: Sl. No. 1].', N'27Q'),
    (N'393(2)', N'1057', N'17(a)', N'a. Income of foreign exchange assets payable to an Indian citizen as referred to in section 214 (corresponding to sec. 115E of the 1961 Act)', N'27Q'),
    (N'393(2)', N'1057', N'17(b)', N'b. Income by way of long-term capital gains on transfer of foreign exchange assets as referred to in section 214', N'27Q'),
    (N'393(2)', N'1057', N'17(c)', N'c. Income by way of short-term capital gain under section 196 (corresponding to sec. 111A of the 1961 Act)', N'27Q'),
    (N'393(2)', N'1057', N'17(d)', N'd. Income by way of long-term capital gains under section 197 (corresponding to sec. 112 of the 1961 Act)', N'27Q'),
    (N'393(2)', N'1057', N'17(e)', N'e. Income by way of long-term capital gains under section 198 (corresponding to sec. 112A of the 1961 Act) (exceeding Rs. 1.25 lakh)', N'27Q'),
    (N'393(2)', N'1057', N'17(f)', N'f. Income by way of dividend from a unit in the International Financial Services Centre', N'27Q'),
    (N'393(2)', N'1057', N'17(g)', N'g. Income by way of dividend (other than above)', N'27Q'),
    (N'393(2)', N'1057', N'17(h)', N'h. Income by way of interest payable by the Government/Indian concern on money borrowed or debt incurred by the Government or Indian concern in foreign currency (not being interest covered in the above entries)', N'27Q'),
    (N'393(2)', N'1057', N'17(i)', N'i. Royalty', N'27Q'),
    (N'393(2)', N'1057', N'17(j)(1)', N'Agreement: 01-Apr-1961 to 31-Mar-1976 - Non-resident (not foreign company)', N'27Q'),
    (N'393(2)', N'1057', N'17(j)(2)', N'Agreement: 01-Apr-1961 to 31-Mar-1976 - Foreign company', N'27Q'),
    (N'393(2)', N'1057', N'17(j)(3)', N'Agreement: On/after 01-Apr-1976', N'27Q'),
    (N'393(2)', N'1057', N'17(k)(1)', N'Agreement: 01-Mar-1964 to 31-Mar-1976 - Non-resident (not foreign company)', N'27Q'),
    (N'393(2)', N'1057', N'17(k)(2)', N'Agreement: 01-Mar-1964 to 31-Mar-1976 - Foreign company', N'27Q'),
    (N'393(2)', N'1057', N'17(k)(3)', N'Agreement: On/after 01-Apr-1976', N'27Q'),
    (N'393(2)', N'1057', N'17(l)(1)', N'Non-resident (other than Foreign Company)', N'27Q'),
    (N'393(2)', N'1057', N'17(l)(2)', N'Foreign Company', N'27Q'),
    (N'393(3)', N'1058', N'1', N'Any income by way of winnings (other than winnings from Sl. No. 2 of the table at section 393(3)) from–– (a) any lottery; or (b) crossword puzzle; or (c) card game and other game of any sort; or (d) gambling or betting of any form or nature whatsoever', N'27Q'),
    (N'393(3)', N'1060', N'2', N'Any income by way of winnings from online game.', N'27Q'),
    (N'393(3)', N'1062', N'3', N'Any income by way of winnings from any horse race.', N'27Q'),
    (N'393(3)', N'1064', N'5.D(a)', N'Payment of certain amounts in cash by bank/ post office / co-operative society to a deductee being a co-operative society', N'27Q'),
    (N'393(3)', N'1066', N'6', N'Any amount referred to in section 80CCA(2)(a) of the Income-tax Act, 1961 (43 of 1961).', N'27Q'),
    (N'393(3)', N'1067', N'7', N'Any sum in the nature of salary, remuneration, commission, bonus or interest paid to a partner of the firm or credited to his account (including capital account).', N'27Q'),
    (N'392(7)', N'1004', N'-', N'Any payment of accumulated balance due to an employee', N'27Q'),
    (N'393(2)', N'1039', N'1', N'Any income referred to in section 211.', N'27Q'),
    (N'393(2)', N'1040', N'2', N'"Any income by way Of interest payable In respect Of monies borrowed In foreign currency from a source outside India,— (a) under a loan agreement Or issue Of Long term infrastructure bond On Or after the 1St July, 2012 but before the 1St July, 2023; Or (b) by way Of issue Of any Long-term bond On Or after the 1St October, 2014 but before the 1St July, 2023, which Is approved by the Central Government In this behalf."', N'27Q'),
    (N'393(2)', N'1041', N'3', N'Any income by way of interest payable in respect of monies borrowed from a source outside India by way of issue of rupee denominated bond before the 1st July, 2023.', N'27Q'),
    (N'393(3)', N'1065', N'5.D(b)', N'Payment of certain amounts in cash by bank/ post office / co-operative society to a deductee being a person other than co-operative society', N'27Q')
GO

-- TDS rates the 2026 deduction screen reads (MasterOtherTaxRate by Section1 = the section's shown
-- code, [Option] = SelectOption2, "1" for these 26Q sections, 2 also for 393(1)-3(iii) of 50 lakh
-- and more and 4(i) of more than 50 lakh, "2B" for 393(1)-6(ii), which reads a rate only above 50 lakh and from
-- 01-Oct-2024 on, FinancialYear = the year): one row for each 26Q section the screen lists whose
-- rate the Income-tax Act, 2025 fixes in its Tables (section 393(1): Sl. No. 1(ii) commission 2%;
-- 2(ii) rent 2% on machinery, 10% otherwise; 3 10%; 4 and 5 (units, interest) 10%; 6(i) contract
-- work 1% if the contractor is an individual or HUF, else 2%; 6(ii) 2%; 6(iii) 2% for fees for
-- technical services, film royalty or call centre, 10% for the other fees (professional services,
-- director's fees); 7 dividends 10%; 8(i) 2%; 8(ii) and 8(v) 0.1%; 8(iv) 10%; 8(vi) 1%; section
-- 393(3): lottery ticket commission and cash withdrawals 2%, 6 and 7 10%). Sections at "rates in
-- force" (393(1) Sl. No. 1(i) insurance commission, 393(3) Sl. No. 1 to 3 winnings; the user types
-- the rate) and the accumulated balance of 392(7), which the screen fixes in code, get no row.
INSERT INTO [MasterOtherTaxRate] ([FinancialYear], [Section1], [TaxRate], [Surcharge], [EducationCess], [SHEC], [Option]) VALUES
    (N'2026', N'393(1)-6(i).D(a)', 1, 0, 0, 0, N'1'),
    (N'2026', N'393(1)-6(i).D(b)', 2, 0, 0, 0, N'1'),
    (N'2026', N'393(1)-6(iii).D(a)', 2, 0, 0, 0, N'1'),
    (N'2026', N'393(1)-6(iii).D(b)', 10, 0, 0, 0, N'1'),
    (N'2026', N'393(1)-1(ii)', 2, 0, 0, 0, N'1'),
    (N'2026', N'393(1)-2(ii).D(a)', 2, 0, 0, 0, N'1'),
    (N'2026', N'393(1)-2(ii).D(b)', 10, 0, 0, 0, N'1'),
    (N'2026', N'393(1)-3(ii)', 10, 0, 0, 0, N'1'),
    (N'2026', N'393(1)-3(iii)', 10, 0, 0, 0, N'1'),
    (N'2026', N'393(1)-4(i)', 10, 0, 0, 0, N'1'),
    (N'2026', N'393(1)-4(ii)', 10, 0, 0, 0, N'1'),
    (N'2026', N'393(1)-4(iii)', 10, 0, 0, 0, N'1'),
    (N'2026', N'393(1)-4(iv)', 10, 0, 0, 0, N'1'),
    (N'2026', N'393(1)-5(i)', 10, 0, 0, 0, N'1'),
    (N'2026', N'393(1)-5(ii).D(a)', 10, 0, 0, 0, N'1'),
    (N'2026', N'393(1)-5(ii).D(b)', 10, 0, 0, 0, N'1'),
    (N'2026', N'393(1)-5(iii)', 10, 0, 0, 0, N'1'),
    (N'2026', N'393(1)-6(ii)', 2, 0, 0, 0, N'2B'),
    (N'2026', N'393(1)-7', 10, 0, 0, 0, N'1'),
    (N'2026', N'393(1)-8(i)', 2, 0, 0, 0, N'1'),
    (N'2026', N'393(1)-8(ii)', 0.1, 0, 0, 0, N'1'),
    (N'2026', N'393(1)-8(iv)', 10, 0, 0, 0, N'1'),
    (N'2026', N'393(1)-8(iv)-Note 6', 10, 0, 0, 0, N'1'),
    (N'2026', N'393(1)-8(v)', 0.1, 0, 0, 0, N'1'),
    (N'2026', N'393(1)-8(vi)', 1, 0, 0, 0, N'1'),
    (N'2026', N'393(1)-8(vi)-Note 6', 1, 0, 0, 0, N'1'),
    (N'2026', N'393(3)-4', 2, 0, 0, 0, N'1'),
    (N'2026', N'393(3)-5.D(a)', 2, 0, 0, 0, N'1'),
    (N'2026', N'393(3)-5.D(b)', 2, 0, 0, 0, N'1'),
    (N'2026', N'393(3)-6', 10, 0, 0, 0, N'1'),
    (N'2026', N'393(3)-7', 10, 0, 0, 0, N'1'),
    (N'2026', N'393(1)-3(iii)', 10, 0, 0, 0, N'2'),
    (N'2026', N'393(1)-4(i)', 10, 0, 0, 0, N'2')
GO

-- TCS rates of the 2026 collection screen (27EQ) and TDS rates of its 27Q sections, keyed as the
-- 26Q rows above. 27EQ passes [Option] "1", "1A" for 394(1)-1 to -4 and -9 once the surcharge box
-- is ticked, and "2" for 394(1)-8.D(b) and for 8.D(a) with the LRS box ticked; 27Q passes "1".
-- Section 394(1) Table: Sl. No. 1 liquor 1%; 2 tendu leaves 5%; 3 timber and forest produce 2%;
-- 4 scrap 1%; 5 coal, lignite, iron ore 1%; 6 motor vehicle and notified goods 1%; 7 LRS 5% for
-- education or medical treatment, 20% otherwise; 8 overseas tour package 5% up to ten lakh rupees,
-- 20% above; 9 parking lot, toll plaza, mine or quarry 2%. Section 393(2) Table: Sl. No. 1
-- (section 211) 20%; 2 and 3 (foreign currency borrowing, rupee bond) 5%; 4 IFSC bonds 4% before
-- 1 July 2023, 9% after; 5 infrastructure debt fund 5%; 6 business trust 5% and 10%; 11 and 13
-- (offshore fund units, bonds and GDRs) 10%; 12 and 14 (their long-term capital gains) 12.5%.
-- Sl. Nos. 7 to 9 and 17 ("rates in force") and 10, 15 and 16 (rate as per the Table's Note 2) get no row.
INSERT INTO [MasterOtherTaxRate] ([FinancialYear], [Section1], [TaxRate], [Surcharge], [EducationCess], [SHEC], [Option]) VALUES
    (N'2026', N'394(1)-1', 1, 0, 0, 0, N'1'),
    (N'2026', N'394(1)-2', 5, 0, 0, 0, N'1'),
    (N'2026', N'394(1)-3', 2, 0, 0, 0, N'1'),
    (N'2026', N'394(1)-4', 1, 0, 0, 0, N'1'),
    (N'2026', N'394(1)-5', 1, 0, 0, 0, N'1'),
    (N'2026', N'394(1)-6.D(a)', 1, 0, 0, 0, N'1'),
    (N'2026', N'394(1)-6.D(b)', 1, 0, 0, 0, N'1'),
    (N'2026', N'394(1)-7.D(a)', 5, 0, 0, 0, N'1'),
    (N'2026', N'394(1)-7.D(b)', 20, 0, 0, 0, N'1'),
    (N'2026', N'394(1)-8.D(a)', 5, 0, 0, 0, N'1'),
    (N'2026', N'394(1)-8.D(a)', 20, 0, 0, 0, N'2'),
    (N'2026', N'394(1)-8.D(b)', 20, 0, 0, 0, N'2'),
    (N'2026', N'394(1)-9', 2, 0, 0, 0, N'1'),
    (N'2026', N'394(1)-1', 1, 0, 0, 0, N'1A'),
    (N'2026', N'394(1)-2', 5, 0, 0, 0, N'1A'),
    (N'2026', N'394(1)-3', 2, 0, 0, 0, N'1A'),
    (N'2026', N'394(1)-4', 1, 0, 0, 0, N'1A'),
    (N'2026', N'394(1)-9', 2, 0, 0, 0, N'1A'),
    (N'2026', N'393(2)-1', 20, 0, 0, 0, N'1'),
    (N'2026', N'393(2)-2', 5, 0, 0, 0, N'1'),
    (N'2026', N'393(2)-3', 5, 0, 0, 0, N'1'),
    (N'2026', N'393(2)-4.E(a)', 4, 0, 0, 0, N'1'),
    (N'2026', N'393(2)-4.E(b)', 9, 0, 0, 0, N'1'),
    (N'2026', N'393(2)-5', 5, 0, 0, 0, N'1'),
    (N'2026', N'393(2)-6.E(a)', 5, 0, 0, 0, N'1'),
    (N'2026', N'393(2)-6.E(b)', 10, 0, 0, 0, N'1'),
    (N'2026', N'393(2)-11', 10, 0, 0, 0, N'1'),
    (N'2026', N'393(2)-12', 12.5, 0, 0, 0, N'1'),
    (N'2026', N'393(2)-13', 10, 0, 0, 0, N'1'),
    (N'2026', N'393(2)-14', 12.5, 0, 0, 0, N'1')
GO

-- Option captions of the deduction screens' option panels (btnOtherSelOption: pnl193OptionSelect),
-- read by Section1 = the section's code. SectionTextN is the caption of option N of the rate the
-- panel picks (MasterOtherTaxRate.[Option]): 193 options 1 and 4; 194C 1 to 3; 194I 6 and 7 in
-- SectionText1/2 (4IA plant and machinery, 4IB land and building); 194J 3 (4JA) and 4 (4JB);
-- 194LC texts 2 to 4 for options 2, 1 and 3; K (TCS) options 1 and 2. The 2026 code
-- 393(1)-6(i).D(a) is section 194C's panel. Section 195 spans two pages of 13 texts each:
-- 195 texts 1-7 and 195A 1-6, then 195A 7, 195B 1-7 and 195C 1-5, headings (no option) at the
-- page's 6th, 10th and 11th text and at the 4th, 5th and 11th; the options are 1-10 and 11-20.
INSERT INTO [MasterOtherSectionHead] ([Sl_No], [formtype], [Section1], [SectionText], [SectionText1], [SectionText2], [SectionText3], [SectionText4], [SectionText5], [SectionText6], [SectionText7]) VALUES
    (1, N'26Q', N'193', N'Interest on securities to a resident', N'Interest on securities', NULL, NULL, N'8% Savings (Taxable) Bonds, 2003', NULL, NULL, NULL),
    (2, N'26Q', N'194C', N'Payment to a resident contractor/sub-contractor', N'Payment to contractor', N'Payment to sub-contractor', N'Advertising contract', NULL, NULL, NULL, NULL),
    (3, N'26Q', N'393(1)-6(i).D(a)', N'Payment to a resident contractor/sub-contractor', N'Payment to contractor', N'Payment to sub-contractor', N'Advertising contract', NULL, NULL, NULL, NULL),
    (4, N'26Q', N'194I', N'Rent to a resident', N'Plant, machinery or equipment', N'Land, building, furniture or fittings', NULL, NULL, NULL, NULL, NULL),
    (5, N'26Q', N'194J', N'Fees for professional or technical services to a resident', NULL, NULL, N'Payee operating a call centre', N'Any other case', NULL, NULL, NULL),
    (6, N'27Q', N'194LC', N'Income by way of interest from Indian company engaged in certain business', NULL, N'Long-term bonds listed on a stock exchange in an IFSC', N'Foreign currency loan or bond', N'IFSC bonds issued on/after 1 July 2023', NULL, NULL, NULL),
    (7, N'27Q', N'195', N'Payment of other sum to a non-resident',
        N'A. Income from investment of a non-resident Indian (foreign exchange asset)',
        N'B. Long-term capital gains of a non-resident Indian (section 115E)',
        N'C. Long-term capital gains referred to in section 112(1)(c)(iii) or section 112A',
        N'D. Short-term capital gains referred to in section 111A',
        N'E. Other long-term capital gains (not referred to in sections 10(33), 10(36), 112A and 115E)',
        N'F. Income payable by the Government or an Indian concern by way of',
        N'(a) Interest on money borrowed or debt incurred in foreign currency'),
    (8, N'27Q', N'195A', N'Payment of other sum to a non-resident',
        N'(b) Royalty',
        N'(c) Fees for technical services',
        N'G. Other income of a person other than a company',
        N'(a) Capital gains',
        N'(1) Short-term capital gains referred to in section 111A',
        N'(2) Long-term capital gains',
        N'(b) Winnings from lotteries, crossword puzzles, card games and other games'),
    (9, N'27Q', N'195B', N'Payment of other sum to a non-resident',
        N'(c) Winnings from horse races',
        N'(d) Any other income',
        N'H. Other income of a company other than a domestic company',
        N'(a) Capital gains',
        N'(1) Short-term capital gains referred to in section 111A',
        N'(2) Long-term capital gains',
        N'(b) Winnings from lotteries, crossword puzzles, card games and other games'),
    (10, N'27Q', N'195C', N'Payment of other sum to a non-resident',
        N'(c) Winnings from horse races',
        N'(d) Any other income',
        N'I. Income of a foreign institutional investor or an offshore fund',
        N'(a) Income from securities (section 115AD)',
        N'(b) Income from units purchased in foreign currency (section 115AB)', NULL, NULL),
    (11, N'27EQ', N'K', N'Sale of jewellery and bullion or any other goods or providing any other service', N'Bullion (cash above Rs. 2 lakh)', N'Jewellery (cash above Rs. 5 lakh)', NULL, NULL, NULL, NULL, NULL)
GO
