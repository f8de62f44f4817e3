INSERT INTO Cliente VALUES (1, 'Ana Ruiz', 'ana', 'secreta'), (2, 'Luis Mora', 'luis', 'otra');
INSERT INTO Pedido VALUES (7, 1, 'Boda', 'Entregado', '2024-05-01'), (3, 1, 'Bautizo', 'En proceso', '2023-01-15'),
    (5, 1, 'Fiesta', 'Pendiente', '2025-02-10'), (4, 2, 'Graduacion', 'Entregado', '2022-06-01');
INSERT INTO Pedido_archivo VALUES (7, 'ceremonia.mp4'), (7, 'fotos.jpg'), (7, 'banquete.mp4'), (3, 'otro.mp4');
