-- Demo data for the SQL Server stand-in: the tables that dalleNo reads but other programs own
-- (integrator diagnostics, warehouse inventory and the Sage 100c documents), with a few rows on
-- both sides of the screens' default date (two months back).
CREATE TABLE [dbo].[UX_velvovoRTLOperations] (
    [Id] [int] IDENTITY(1,1), [CallerId] [nvarchar](50) NULL, [DataCriacao] [datetime] NOT NULL,
    [DataOpercao] [datetime] NULL, [ComandoTxt] [nvarchar](max) NULL, [ComandoRes] [nvarchar](max) NULL,
    [ComandoStatus] [int] NOT NULL, [ComandoId] [int] NOT NULL,
    CONSTRAINT [PK_UX_velvovoRTLOperations] PRIMARY KEY CLUSTERED ([Id] ASC)) ON [PRIMARY]
GO
INSERT INTO [UX_velvovoRTLOperations] ([CallerId],[DataCriacao],[DataOpercao],[ComandoTxt],[ComandoRes],[ComandoStatus],[ComandoId]) VALUES
 ('PDA01', DATEADD(month, -6, GETDATE()), DATEADD(month, -6, GETDATE()), 'Cliente 0001', 'OK', 2, 142),
 ('PDA01', DATEADD(day, -10, GETDATE()), DATEADD(day, -10, GETDATE()), 'Documento FA 2026/15', 'OK', 2, 143),
 ('PDA02', DATEADD(day, -3, GETDATE()), NULL, 'Documento GR 2026/7', '', 0, 144),
 ('PDA02', DATEADD(day, -1, GETDATE()), NULL, 'Cliente 0002', '', 1, 140)
GO
CREATE TABLE [dbo].[Pick5DocCab] (
    [Pic_Id] [int] IDENTITY(1,1), [Tpterc] [int] NULL, [De_Sector] [nvarchar](10) NULL, [De_TpDoc] [nvarchar](10) NULL,
    [De_Serie] [nvarchar](10) NULL, [De_Numero] [int] NULL, [De_Ano] [int] NULL, [CabDesc] [decimal](18,2) NULL,
    [Estado] [int] NOT NULL, [DataHora] [datetime] NOT NULL, [CodUtil] [nvarchar](20) NULL, [GeraCtb] [bit] NULL,
    [Observacoes] [nvarchar](200) NULL, [Preparacao_Id] [int] NULL, [IntegrResultCod] [int] NULL,
    [IntegrResultTexto] [nvarchar](200) NULL, [TpMov] [nvarchar](1) NULL,
    CONSTRAINT [PK_Pick5DocCab] PRIMARY KEY CLUSTERED ([Pic_Id] ASC)) ON [PRIMARY]
GO
INSERT INTO [Pick5DocCab] ([Tpterc],[De_Sector],[De_TpDoc],[De_Serie],[De_Numero],[De_Ano],[CabDesc],[Estado],[DataHora],[CodUtil],[GeraCtb],[Observacoes],[Preparacao_Id],[IntegrResultCod],[IntegrResultTexto],[TpMov]) VALUES
 (2, '1', 'GR', 'A', 12, 2026, 0, 1, DATEADD(month, -5, GETDATE()), 'ANA', 0, '', NULL, 0, 'OK', 'S'),
 (1, '1', 'VFA', 'A', 31, 2026, 2.5, 0, DATEADD(day, -8, GETDATE()), 'RUI', 1, 'Entrada', 4, NULL, NULL, 'E'),
 (3, '2', 'TR', 'B', 5, 2026, 0, 1000, DATEADD(day, -2, GETDATE()), 'ANA', 0, '', NULL, NULL, NULL, 'T')
GO
CREATE TABLE [dbo].[Inventarios] ([Id] [int] IDENTITY(1,1), [Data] [datetime] NOT NULL, [Armazem] [nvarchar](10) NOT NULL,
    [Descricao] [nvarchar](100) NULL, [Estado] [nvarchar](20) NULL, CONSTRAINT [PK_Inventarios] PRIMARY KEY CLUSTERED ([Id] ASC))
GO
INSERT INTO [Inventarios] ([Data],[Armazem],[Descricao],[Estado]) VALUES
 (DATEADD(month, -7, GETDATE()), 'A1', 'Inventário anual', 'Fechado'),
 (DATEADD(day, -12, GETDATE()), 'A1', 'Inventário rotativo', 'Aberto'),
 (DATEADD(day, -4, GETDATE()), 'B2', 'Inventário parcial', 'Aberto')
GO
CREATE TABLE [dbo].[InvContagens] ([Id] [int] IDENTITY(1,1), [Inventario_Id] [int] NOT NULL, [Artigo] [nvarchar](30) NOT NULL,
    [Localizacao] [nvarchar](20) NULL, [Quantidade] [decimal](18,3) NOT NULL, [DataHora] [datetime] NOT NULL, [CodUtil] [nvarchar](20) NULL,
    CONSTRAINT [PK_InvContagens] PRIMARY KEY CLUSTERED ([Id] ASC))
GO
INSERT INTO [InvContagens] ([Inventario_Id],[Artigo],[Localizacao],[Quantidade],[DataHora],[CodUtil]) VALUES
 (1, 'ART001', 'A1-01', 10, DATEADD(month, -7, GETDATE()), 'ANA'),
 (2, 'ART002', 'A1-02', 4.5, DATEADD(day, -11, GETDATE()), 'RUI'),
 (3, 'ART003', 'B2-07', 120, DATEADD(day, -3, GETDATE()), 'ANA')
GO
CREATE TABLE [dbo].[Preparacoes] ([Id] [int] IDENTITY(1,1), [Data] [datetime] NOT NULL, [Documento] [nvarchar](30) NOT NULL,
    [Artigo] [nvarchar](30) NOT NULL, [Quantidade] [decimal](18,3) NOT NULL, [Estado] [nvarchar](20) NULL,
    CONSTRAINT [PK_Preparacoes] PRIMARY KEY CLUSTERED ([Id] ASC))
GO
INSERT INTO [Preparacoes] ([Data],[Documento],[Artigo],[Quantidade],[Estado]) VALUES
 (DATEADD(month, -4, GETDATE()), 'ECL 2026/3', 'ART001', 2, 'Expedida'),
 (DATEADD(day, -6, GETDATE()), 'ECL 2026/18', 'ART002', 8, 'Em curso'),
 (DATEADD(day, -1, GETDATE()), 'ECL 2026/21', 'ART003', 1, 'Pendente')
GO
CREATE TABLE [dbo].[InvParametros] ([Parametro] [nvarchar](50) NOT NULL, [Valor] [nvarchar](100) NULL, [Descricao] [nvarchar](200) NULL,
    CONSTRAINT [PK_InvParametros] PRIMARY KEY CLUSTERED ([Parametro] ASC))
GO
INSERT INTO [InvParametros] ([Parametro],[Valor],[Descricao]) VALUES
 ('ArmazemPadrao', 'A1', 'Armazém proposto nas contagens'),
 ('DiasHistorico', '60', 'Dias de histórico mostrados'),
 ('ContagemCega', 'S', 'Esconde a quantidade teórica')
GO
CREATE TABLE [dbo].[DOCGCCAB] ([ANO] [int] NOT NULL, [TPDOC] [nvarchar](5) NOT NULL, [SERIE] [nvarchar](5) NOT NULL, [NNUMDOC] [int] NOT NULL,
    [DATA] [datetime] NOT NULL, [SECTOR] [nvarchar](5) NULL, [TPTERC] [int] NULL, [TERCEIRO] [nvarchar](10) NULL, [NOME] [nvarchar](60) NULL,
    [MOEDA] [nvarchar](3) NULL, [EXPEDIR] [nvarchar](5) NULL, [ONDEENV] [int] NULL, [ONDCOBR] [int] NULL, [ONDEENTR] [int] NULL,
    [CDPOSTDSG] [nvarchar](10) NULL, [PAISDSG] [nvarchar](3) NULL, [RGIVA] [nvarchar](5) NULL, [PRAZOPGT] [nvarchar](5) NULL,
    [MODOPGT] [nvarchar](5) NULL, [DESCPP] [nvarchar](5) NULL, [GESCNT] [nvarchar](5) NULL, [VENDEDOR] [nvarchar](5) NULL, [TOTAL] [decimal](18,2) NULL)
GO
INSERT INTO [DOCGCCAB] VALUES
 (2026, 'FA', 'A', 1, '2026-01-15 00:00:00', '1', 2, '0001', 'Loja Lisboa Norte', 'EUR', 'CTT', 1, 1, 1, '1000-001', 'PT', 'N', '30D', 'TRF', 'P0', 'G1', 'V1', 150.00),
 (2026, 'FA', 'A', 2, '2026-02-03 00:00:00', '1', 2, '0002', 'Mercado Porto', 'EUR', 'CTT', 1, 1, 1, '4000-002', 'PT', 'N', '60D', 'NUM', 'P2', 'G1', 'V2', 980.40),
 (2026, 'GR', 'B', 7, '2026-03-20 00:00:00', '2', 2, '0001', 'Loja Lisboa Norte', 'EUR', 'PROP', 2, 1, 2, '1000-001', 'PT', 'I', '30D', 'TRF', 'P0', 'G2', 'V1', 45.90),
 (2026, 'NC', 'A', 3, '2026-04-11 00:00:00', '1', 2, '0003', 'O''Neil Lda', 'USD', 'CTT', 1, 1, 1, '9999-999', 'ES', 'N', '0D', 'NUM', 'P0', 'G2', 'V2', -20.00)
GO
CREATE TABLE [dbo].[SECTORES] ([CODIGO] [nvarchar](5) NOT NULL, [DESCRICAO] [nvarchar](40) NULL)
GO
INSERT INTO [SECTORES] VALUES ('1', 'Sede'), ('2', 'Armazém')
GO
CREATE TABLE [dbo].[TPDOC] ([CODIGO] [nvarchar](5) NOT NULL, [DESCRICAO] [nvarchar](40) NULL)
GO
INSERT INTO [TPDOC] VALUES ('FA', 'Fatura'), ('GR', 'Guia de Remessa'), ('NC', 'Nota de Crédito')
GO
CREATE TABLE [dbo].[NOMSERIE] ([CODIGO] [nvarchar](5) NOT NULL, [DESCRICAO] [nvarchar](40) NULL)
GO
INSERT INTO [NOMSERIE] VALUES ('A', 'Série A'), ('B', 'Série B')
GO
CREATE TABLE [dbo].[CLIENTES] ([CODIGO] [nvarchar](10) NOT NULL, [NOME] [nvarchar](60) NULL, [LOCALIDADE] [nvarchar](40) NULL)
GO
INSERT INTO [CLIENTES] VALUES ('0001', 'Loja Lisboa Norte', 'Lisboa Norte'), ('0002', 'Mercado Porto', 'Porto'), ('0003', 'O''Neil Lda', 'Madrid')
GO
CREATE TABLE [dbo].[FORNEC] ([CODIGO] [nvarchar](10) NOT NULL, [NOME] [nvarchar](60) NULL)
GO
INSERT INTO [FORNEC] VALUES ('F001', 'Fornecedor Geral')
GO
CREATE TABLE [dbo].[MOEDAS] ([CODIGO] [nvarchar](3) NOT NULL, [DESCRICAO] [nvarchar](40) NULL)
GO
INSERT INTO [MOEDAS] VALUES ('EUR', 'Euro'), ('USD', 'Dólar')
GO
CREATE TABLE [dbo].[EXPEDIR] ([CODIGO] [nvarchar](5) NOT NULL, [DESCRICAO] [nvarchar](40) NULL)
GO
INSERT INTO [EXPEDIR] VALUES ('CTT', 'Correio'), ('PROP', 'Meios próprios')
GO
CREATE TABLE [dbo].[MORADAS] ([TPTERC] [int] NOT NULL, [TERCEIRO] [nvarchar](10) NOT NULL, [TPMORADA] [int] NOT NULL, [MORADA] [nvarchar](60) NULL)
GO
INSERT INTO [MORADAS] VALUES (2, '0001', 1, 'Rua Norte 1'), (2, '0001', 2, 'Armazém Norte'), (2, '0002', 1, 'Rua do Porto 2')
GO
CREATE TABLE [dbo].[CODPOST] ([COD] [nvarchar](10) NOT NULL, [DESCRICAO] [nvarchar](40) NULL)
GO
INSERT INTO [CODPOST] VALUES ('1000-001', 'Lisboa'), ('4000-002', 'Porto')
GO
CREATE TABLE [dbo].[PAISES] ([COD] [nvarchar](3) NOT NULL, [DESCRICAO] [nvarchar](40) NULL)
GO
INSERT INTO [PAISES] VALUES ('PT', 'Portugal'), ('ES', 'Espanha')
GO
CREATE TABLE [dbo].[RGIVA] ([CODIGO] [nvarchar](5) NOT NULL, [DESCRICAO] [nvarchar](40) NULL)
GO
INSERT INTO [RGIVA] VALUES ('N', 'Normal'), ('I', 'Isento')
GO
CREATE TABLE [dbo].[REGRVCT] ([CODIGO] [nvarchar](5) NOT NULL, [DESCRICAO] [nvarchar](40) NULL)
GO
INSERT INTO [REGRVCT] VALUES ('0D', 'Pronto'), ('30D', '30 dias'), ('60D', '60 dias')
GO
CREATE TABLE [dbo].[MODOPGT] ([CODIGO] [nvarchar](5) NOT NULL, [DESCRICAO] [nvarchar](40) NULL)
GO
INSERT INTO [MODOPGT] VALUES ('TRF', 'Transferência'), ('NUM', 'Numerário')
GO
CREATE TABLE [dbo].[DESCPGT] ([CODIGO] [nvarchar](5) NOT NULL, [DESCRICAO] [nvarchar](40) NULL)
GO
INSERT INTO [DESCPGT] VALUES ('P0', 'Sem desconto'), ('P2', '2%')
GO
CREATE TABLE [dbo].[VENDEDOR] ([CODIGO] [nvarchar](5) NOT NULL, [NOME] [nvarchar](60) NULL)
GO
INSERT INTO [VENDEDOR] VALUES ('V1', 'Vendedor Um'), ('V2', 'Vendedor Dois'), ('G1', 'Gestor Um'), ('G2', 'Gestor Dois')
GO
