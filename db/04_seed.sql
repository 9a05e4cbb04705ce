-- Seed data: settings, reference lists, an admin account and a small catalogue.
INSERT INTO Settings.Settings (Name, Value) VALUES
('ShopName','Магазин'),('ShopURL','http://127.0.0.1:8080'),('ProductsPerPage','10'),('DefaultCurrencyISO3','RUB'),('DefaultCustomerGroupID','1'),
('QRUserID','5f0c2b7e-8d4a-4c1e-9b36-2a7d1e0f4c58'),('AmountLimitation','True'),('DecrementProductsCount','True'),('FootMenuSiteMap','True'),('FootMenuCatalog','True'),
('DefaultTitle','Магазин'),('DefaultMetaKeywords','магазин, каталог, товары'),('DefaultMetaDescription','Интернет-магазин'),('DesignTheme','Default'),('Language','Russian'),('AdminDateFormat','dd.MM.yyyy'),
('NewsMetaTitle','Новости'),('NewsMetaKeywords','новости магазина'),('NewsMetaDescription','Новости магазина'),('UseFakeBestSellers','0'),('MainPageLogoFileName',''),('MainPageImage',''),('ImageAltText','Магазин'),
('ShowVersionOnMainPage','True'),('ShowSeeProductOnMainPage','True'),('ShowBestSellersOnMainPage','True'),('ShowShoppingCartOnMainPage','True'),('ShowNewsOnMainPage','True'),
('ShowNewsSubscriptionOnMainPage','True'),('ShowVotingOnMainPage','True'),('ShowCurrencyOnMainPage','True'),('ShowCatalogOnMainPage','True'),
('DefaultCatalogView','0'),('DefaultMainPageView','0'),('DefaultSearchView','0'),('EnableCatalogViewChange','True'),('EnableMainPageViewChange','True'),('EnableSearchViewChange','True'),
('EmailSettingSMTP','127.0.0.1'),('EmailSettingPort','2525'),('EmailSettingLogin',''),('EmailSettingPassword',''),('EmailSettingFrom','shop@shop.example'),
('Email_4_RegReport','admin@shop.example'),('Email_4_orders','admin@shop.example'),('Email_4_ProductDiscuss','admin@shop.example'),('Email_4_ProductQuestion','admin@shop.example'),('Email_4_Feedback','admin@shop.example');

INSERT INTO Catalog.Currency (CurrencyID, Name, Code, CurrencyValue, CurrencyISO3, PriceFormat, IsCodeBefore) VALUES
(1,'Рубль','руб.',1,'RUB','#,##0.00',0),(2,'Доллар США','$',90,'USD','#,##0.00',1),(3,'Евро','€',100,'EUR','#,##0.00',1);

INSERT INTO Customers.Country (CountryID, CountryName, CountryISO2, CountryISO3) VALUES
(1,'Russian Federation','RU','RUS'),(2,'Ukraine','UA','UKR'),(3,'Belarus','BY','BLR'),(4,'Kazakhstan','KZ','KAZ'),(5,'United States','US','USA');
INSERT INTO Customers.Region (CountryID, RegionName, RegionCode, RegionSort) VALUES
(1,'Moscow','MOW',10),(1,'Saint Petersburg','SPE',20),(1,'Moscow Oblast','MOS',30),(5,'California','CA',10),(5,'New York','NY',20);

INSERT INTO Catalog.OfferList (OfferListID, Name, OfferType) VALUES (6,'Розничные цены','Продажа');
INSERT INTO Customers.CustomerGroup (CustomerGroupID, GroupName, GroupDiscount, OfferListID) VALUES (1,'Покупатели',0,6);
-- The second account is the one QRUserID names: orders of visitors who check out without registering.
INSERT INTO Customers.Customer (ID, CustomerGroupID, Login, Password, FirstName, LastName, RegistrationDateTime, Subscribed4News, Email) VALUES
('a12396b6-0c5f-47f9-9aed-7faa5e8a5466',1,'admin',SHA2('123',256),'Администратор','','2026-12-01 00:00:00',0,'admin@shop.example'),
('5f0c2b7e-8d4a-4c1e-9b36-2a7d1e0f4c58',1,'quick_registration',SHA2(UUID(),256),'Покупатель','без регистрации','2026-12-01 00:00:00',0,'');

INSERT INTO `Order`.OrderStatus (OrderStatusID, StatusName) VALUES (1,'Новый'),(2,'В обработке'),(3,'Отправлен'),(4,'Выполнен');
INSERT INTO Settings.DiscountModule (ModuleID, ModuleName, Enabled) VALUES (1,'Скидка от суммы заказа',1);
INSERT INTO `Order`.OrderPriceDiscount (PriceRange, PercentDiscount) VALUES (0,0),(10000,5),(50000,10);
INSERT INTO Settings.ShippingModule (ModuleID, ModuleName, Enabled) VALUES (2,'Фиксированная стоимость',1),(3,'Стоимость по весу',1);
INSERT INTO Settings.ShippingModuleSettings (ModuleID, SettingName, SettingValue) VALUES (2,'Стоимость доставки','300'),(3,'Стоимость доставки 1 кг.','100');
INSERT INTO `Order`.ShippingMethod (ShippingMethodID, Name, Description, Enabled, OrderIndex) VALUES
(2,'Курьерская доставка','Доставка курьером по городу',1,10),(3,'Почта России','Стоимость зависит от веса заказа',1,20);

INSERT INTO Settings.PaymentModule (ModuleID, ModuleStringID, ModuleName, Enabled) VALUES
(1,'bank_order','Квитанция Сбербанка',1),(2,'payment_order','Оплата по счету',1),(3,'payment_order2','Счет 1С',1),(4,'check','Check',1),(5,'pay_pal','PayPal',1),
(6,'web_money','WebMoney',1),(7,'2checkout','2checkout',1),(8,'assist','Assist',1),(9,'google_checkout','Google checkout',1),(10,'authorize_net','Authorize.Net',1),
(11,'eway','eWAY',1),(12,'yandex_money','Yandex.Money',1),(13,'e_gold','e-gold',0);
INSERT INTO `Order`.PaymentType (Name, Description, PaymentModuleID, Enabled, OrderIndex) VALUES
('Наличными при получении','Оплата курьеру или в пункте выдачи',NULL,1,0),('Квитанция Сбербанка','Оплата по квитанции в любом отделении банка',1,1,10),
('Оплата по счету','Безналичный расчёт для организаций',2,1,20),('Счет 1С','Счёт на оплату для организаций',3,1,30),('Оплата чеком','Оплата чеком на имя компании',4,1,40),
('PayPal','Оплата через PayPal',5,1,50),('WebMoney','Оплата через WebMoney',6,1,60),('2Checkout','Оплата картой через 2Checkout',7,1,70),('Assist','Оплата картой через Assist',8,1,80),
('Google Checkout','Оплата через Google Checkout',9,1,90),('Authorize.Net','Оплата картой через Authorize.Net',10,1,100),('eWAY','Оплата картой через eWAY',11,1,110),
('Яндекс.Деньги','Оплата через Яндекс.Деньги',12,1,120),('e-gold','Оплата через e-gold',13,1,130);
INSERT INTO Settings.PaymentModuleSettings (PaymentModuleID, PaymentStringSettingID, SettingValue) VALUES
(1,'company_name','ООО «Магазин»'),(1,'company_address','г. Москва, ул. Тверская, д. 1'),(1,'inn','7701000001'),(1,'kpp','770101001'),(1,'pay_bill','40702810000000000001'),(1,'bank_name','ПАО Сбербанк'),(1,'bik','044525225'),(1,'nostro_account','30101810400000000225'),(1,'rate','1'),
(2,'company_name','ООО «Магазин»'),(2,'company_address','г. Москва, ул. Тверская, д. 1'),(2,'phone','+7 495 000-00-00'),(2,'inn','7701000001'),(2,'kpp','770101001'),(2,'pay_bill','40702810000000000001'),(2,'bank_name','ПАО Сбербанк'),(2,'bik','044525225'),(2,'nostro_account','30101810400000000225'),(2,'rate','1'),(2,'nds_rate','20'),(2,'is_nds_included','True'),(2,'director','Иванов И. И.'),(2,'accountant','Петрова А. С.'),(2,'manager','Сидоров П. В.'),
(3,'company_name','ООО «Магазин»'),(3,'company_address','г. Москва, ул. Тверская, д. 1'),(3,'phone','+7 495 000-00-00'),(3,'kpp','770101001'),(3,'inn','7701000001'),(3,'pay_bill','40702810000000000001'),(3,'bank_name','ПАО Сбербанк'),(3,'bik','044525225'),(3,'nostro_account','30101810400000000225'),(3,'rate','1'),(3,'nds_rate','20'),(3,'is_nds_included','True'),(3,'rucovoditel_name','Иванов И. И.'),(3,'buhgalter_name','Петрова А. С.'),
(4,'company_name','ООО «Магазин»'),(4,'address','ул. Тверская, д. 1'),(4,'city','Москва'),(4,'state','Москва'),(4,'country','Russian Federation'),(4,'phone','+7 495 000-00-00'),(4,'international_phone','+7 495 000-00-00'),(4,'fax','+7 495 000-00-01'),(4,'inn','7701000001'),(4,'kpp','770101001'),(4,'pay_bill','40702810000000000001'),(4,'bank_name','ПАО Сбербанк'),(4,'bik','044525225'),(4,'nostro_account','30101810400000000225'),(4,'rate','1'),
(5,'paypal_email_id','shop@shop.example'),(5,'payment_success_url','http://127.0.0.1:8080/'),(5,'payment_cur_rate','90'),
(6,'wallet_number','R000000000000'),(6,'is_test_mode','True'),(6,'payment_amount_rate','1'),
(7,'2co_sid',''),(7,'2co_payment_cur_rate','90'),(7,'2co_demo','Y'),
(8,'shop_idp',''),(8,'delay','False'),(8,'test_mode','True'),(8,'currency','RUB'),(8,'rate','1'),(8,'success_url','http://127.0.0.1:8080/'),(8,'failed_url','http://127.0.0.1:8080/'),
(9,'merchant_id',''),(9,'rate','90'),
(10,'authorizenet_login',''),(10,'transaction_key',''),(10,'testmode','True'),(10,'authorizenet_payment_cur_rate','90'),
(11,'customer_id',''),(11,'rate','60'),(11,'return_url','http://127.0.0.1:8080/'),
(12,'shop_id',''),(12,'scid',''),(12,'bank_id',''),(12,'customer_number',''),(12,'method_id',''),(12,'rate','1'),
(13,'payee_account',''),(13,'company_name','ООО «Магазин»'),(13,'status_email','admin@shop.example'),(13,'success_url','http://127.0.0.1:8080/'),(13,'failed_url','http://127.0.0.1:8080/'),(13,'rate','90');
UPDATE Settings.PaymentModuleSettings SET SettingName = PaymentStringSettingID;

INSERT INTO Settings.MailFormatType (ID, TypeName, SortOrder, Comment) VALUES
(1,'Сообщение покупателю',1,'#NAME#, #MESSAGETEXT#'),(2,'Регистрация',2,'#FIRSTNAME#, #LASTNAME#, #REGDATE#, #LOGIN#, #PASSWORD#, #SUBSRCIBE#, #SHOPURL#'),
(3,'Смена пароля',3,'#LOGIN#, #RECOVERYCODE#, #LINK#'),(4,'Новый заказ',4,'#ORDER_ID#, #CUSTOMERCONTACTS#, #EMAIL#, #SHIPPINGMETHOD#, #PAYMENTTYPE#, #ORDERTABLE#, #CURRENTCURRENCYCODE#, #TOTALPRICE#, #COMMENTS#'),
(5,'Статус заказа',5,'#ORDERID#, #ORDERSTATUS#'),(6,'Подтверждение e-mail покупателя',6,'#LINK#'),(7,'Подтверждение e-mail подписчика',7,'#LINK#'),
(8,'Сообщение с сайта',8,'#SHOPURL#, #SHOPNAME#, #USERNAME#, #USEREMAIL#, #SUBJECTMESSAGE#, #TEXTMESSAGE#'),(9,'Совет другу',9,'#FROM#, #URL#, #TO#'),
(10,'Отзыв о товаре',10,'#PRODUCTNAME#, #PRODUCTLINK#, #SKU#, #AUTHOR#, #DATE#, #DELETELINK#, #TEXT#'),(11,'Вопрос о товаре',11,'#AUTHOR#, #DATE#, #TEXT#, #USERMAIL#');
INSERT INTO Settings.MailFormat (FormatName, FormatText, FormatType, SortOrder, Enable, AddDate, ModifyDate) VALUES
('Сообщение покупателю','<p>Здравствуйте, #NAME#!</p><p>#MESSAGETEXT#</p>',1,0,1,'2026-12-01','2026-12-01'),
('Регистрация','<p>Здравствуйте, #FIRSTNAME# #LASTNAME#!</p><p>Вы зарегистрировались в магазине #SHOPURL# #REGDATE#.</p><p>Логин: #LOGIN#<br/>Пароль: #PASSWORD#<br/>Подписка на новости: #SUBSRCIBE#</p>',2,0,1,'2026-12-01','2026-12-01'),
('Смена пароля','<p>Логин: #LOGIN#</p><p>Код восстановления: #RECOVERYCODE#</p><p>Новый пароль можно задать по ссылке: <a href="#LINK#">#LINK#</a></p>',3,0,1,'2026-12-01','2026-12-01'),
('Новый заказ','<p>Заказ № #ORDER_ID#</p><p>Покупатель: #CUSTOMERCONTACTS#<br/>E-mail: #EMAIL#</p><p>Доставка: #SHIPPINGMETHOD#<br/>Оплата: #PAYMENTTYPE#</p>#ORDERTABLE#<p>Комментарий: #COMMENTS#</p>',4,0,1,'2026-12-01','2026-12-01'),
('Статус заказа','<p>Статус заказа № #ORDERID#: #ORDERSTATUS#</p>',5,0,1,'2026-12-01','2026-12-01'),
('Подтверждение e-mail покупателя','<p>Чтобы подтвердить адрес, перейдите по ссылке: <a href="#LINK#">#LINK#</a></p>',6,0,1,'2026-12-01','2026-12-01'),
('Подтверждение e-mail подписчика','<p>Чтобы отписаться от новостей, перейдите по ссылке: #LINK#</p>',7,0,1,'2026-12-01','2026-12-01'),
('Сообщение с сайта','<p>Сообщение с сайта #SHOPNAME# (#SHOPURL#)</p><p>От: #USERNAME# (#USEREMAIL#)<br/>Тема: #SUBJECTMESSAGE#</p><p>#TEXTMESSAGE#</p>',8,0,1,'2026-12-01','2026-12-01'),
('Совет другу','<p>Здравствуйте, #TO#!</p><p>#FROM# советует вам посмотреть: <a href="#URL#">#URL#</a></p>',9,0,1,'2026-12-01','2026-12-01'),
('Отзыв о товаре','<p>Отзыв о товаре <a href="#PRODUCTLINK#">#PRODUCTNAME#</a> (артикул #SKU#)</p><p>#AUTHOR#, #DATE#:</p><p>#TEXT#</p><p><a href="#DELETELINK#">Удалить отзыв</a></p>',10,0,1,'2026-12-01','2026-12-01'),
('Вопрос о товаре','<p>#AUTHOR# (#USERMAIL#), #DATE#:</p><p>#TEXT#</p>',11,0,1,'2026-12-01','2026-12-01');

-- Root category '0': its children have ParentCategory '0'; its own parent is '' so that walks from '0' end.
INSERT INTO Catalog.Category (ID, ParentCategory, Name, Enabled, CategorySortOrder, Products_Count) VALUES
('0','','Каталог',1,0,2),('1','0','Электроника',1,10,1),('2','0','Книги',1,20,1);
INSERT INTO Catalog.Product (ID, ArtNo, Name, ParentCategory, BriefDescription, Description, Discount, ShippingPrice, Size, Weight, SortOrder, DateAdded, DateModified) VALUES
('1','EL-001','Наушники','1','Закрытые наушники с мягкими амбушюрами','<p>Закрытые наушники, кабель 1,5 м, разъём 3,5 мм.</p>',0,200,'20x18x8',0.3,10,'2026-12-01 10:00:00','2026-12-01 10:00:00'),
('2','BK-001','Книга рецептов','2','Сто рецептов домашней кухни','<p>Твёрдый переплёт, 240 страниц.</p>',5,100,'24x17x2',0.5,20,'2026-12-01 10:05:00','2026-12-01 10:05:00');
INSERT INTO Catalog.Offer (OfferListID, ProductID, Amount, Price, Unit, Currency) VALUES (6,'1',100,2990,'шт.','RUB'),(6,'2',50,590,'шт.','RUB');
INSERT INTO Catalog.SpecialOffer (ProductID, SortOrder) VALUES ('1',10);
INSERT INTO Catalog.CustomOptionInputType (ID, Name) VALUES (0,'Выпадающий список'),(1,'Переключатели'),(2,'Флажки'),(3,'Строка'),(4,'Многострочный текст');

INSERT INTO Settings.NewsCategory (ID, Name) VALUES (1,'Новости магазина');
INSERT INTO Settings.News (NewsCategoryID, AddDate, Title, TextAnnotation, TextToPublication, TextToEmail, ShowOnMainPage) VALUES
(1,'2026-12-01 09:00:00','Магазин открыт','Мы начали работу.','<p>Мы начали работу. Заказы принимаются круглосуточно.</p>','Мы начали работу. Заказы принимаются круглосуточно.',1),
(1,'2026-12-02 09:00:00','Новые книги в каталоге','В каталоге появились книги.','<p>В каталоге появился раздел «Книги».</p>','В каталоге появился раздел «Книги».',1);
-- Category 17 holds the home page text (006 default.aspx.vb LoadAuxByAuxCategoryId(17)).
INSERT INTO Settings.AuxCategory (ID, Name, SortOrder) VALUES (1,'Информация',10),(17,'Главная страница',0);
INSERT INTO Settings.AuxPage (PsyID, AuxCategory, PageName, PageText, PageTitle, AuxMetaKeyWords, AuxMetaKeyDescription, InternalName, SortOrder, IndexAtSiteMap, AddDate, ModifyDate) VALUES
(10,1,'О магазине','<p>Магазин работает с 2026 года. Доставка по всей России.</p>','О магазине','о магазине','Информация о магазине','about',10,1,'2026-12-01 09:00:00','2026-12-01 09:00:00'),
(20,17,'Добро пожаловать','<p>Добро пожаловать в наш магазин!</p>','Магазин','магазин','Главная страница магазина','main',0,0,'2026-12-01 09:05:00','2026-12-01 09:05:00');

INSERT INTO SEO.CategoryLinks (PSYID, FKIDParent, CategoryName, IsVisible, SortID, DateAdd) VALUES (10,0,'Полезные ссылки',1,0,'2026-12-01 09:00:00');
INSERT INTO Voice.VoiceTheme (ID, PSYID, Name, IsHaveNullVoice, IsDefault, IsClose, DateAdded) VALUES (1,10,'Как вы узнали о нашем магазине?',0,1,0,'2026-12-01 09:00:00');
INSERT INTO Voice.Answer (FKIDTheme, Name, Sort, CountVoice, IsVisible) VALUES (1,'Поиск в интернете',10,0,1),(1,'Реклама',20,0,1),(1,'Совет друзей',30,0,1);
