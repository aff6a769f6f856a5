-- Base des ventes du magasin, lue par srvPriviRioCRM
CREATE TABLE ventes (
  date_vente date NOT NULL,
  no_ticket integer NOT NULL,
  code_client varchar(20),
  code_article varchar(20) NOT NULL,
  quantite integer NOT NULL,
  montant numeric(12, 2) NOT NULL
);
